using System.IO;
using System.Xml.Serialization;
using App.Core;

namespace Pelvera.SPListM.Updating.Model
{
    /// <summary>
    /// Writes and reads task settings as XML through 007's XmlFileSerializer.
    /// </summary>
    public static class Utilities
    {
        public static void SerializeMetadata(TaskSettings settings, string path)
        {
            XmlFileSerializer<TaskSettings>.Save(settings, path);
        }

        public static object DeSerializeMetadata(Stream stream)
        {
            using (stream)
            {
                return new XmlSerializer(typeof(TaskSettings)).Deserialize(stream);
            }
        }
    }
}
