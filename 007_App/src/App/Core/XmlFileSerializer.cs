using System;
using System.IO;
using System.Xml.Serialization;

namespace App.Core
{
    /// <summary>
    /// XmlFileSerializer implements methods to serialize and deserialize objects.
    /// </summary>
    /// <typeparam name="T">The type of class that has to be serialized or deserialized.</typeparam>
    public class XmlFileSerializer<T> 
    {

        /// <summary>
        /// Save method, serializes the object 'given_object_to_serialize' to the file path
        /// 'given_file_path'.
        /// </summary>
        /// <param name="given_object_to_serialize">The object that has to be serialized to given file path.</param>
        /// <param name="given_file_path">The file path to which the object has to be serialized.</param>
        public static void Save( T given_object_to_serialize, string given_file_path )
        {
            FileStream file_stream = null;
            XmlSerializer xml_serializer = null;

            try
            {
                // Truncate for an existing file and CreateNew otherwise; if the file appears
                // between the check and the open, CreateNew throws and the failure is only logged.
                file_stream = new FileStream( given_file_path,
                    File.Exists( given_file_path ) ? FileMode.Truncate : FileMode.CreateNew );

                // An exception from Serialize can leave the file truncated or partly written,
                // since truncation already happened when it was opened.
                xml_serializer = new XmlSerializer( typeof( T ) );
                xml_serializer.Serialize( file_stream, given_object_to_serialize );

                file_stream.Flush();
                file_stream.Close();
            }
            catch ( Exception exception )
            {
                Logging.Logger logger = Logging.LogManager.GetInstance();
                logger.WriteToLog( "XmlSerializationManager", "Serialize",
                    new object[] { given_file_path, exception.Message } );
            }
            finally
            {
                // Runs on both paths; Dispose after the Close above is harmless and still releases
                // the handle when an exception skipped Close.
                if ( file_stream != null )
                {
                    file_stream.Dispose();
                    file_stream = null;
                }

                xml_serializer = null;
            }
        }

        /// <summary>
        /// Load method, deserializes the file path 'given_file_path' to get the serialized
        /// object, which is returned as output parameter.
        /// </summary>
        /// <param name="given_file_path">The file path, from which the serialized object has to be obtained.</param>
        /// <returns>Serialized object stored in the given file path.</returns>
        public static T Load( string given_file_path )
        {
            // Stays default(T) (null for reference types) when the file is missing or
            // deserialization fails, and callers must check for that.
            T deserialized_object = default(T);

            // A missing file is not logged; only failures while opening or reading an existing
            // file are.
            if ( File.Exists( given_file_path ) )
            {
                FileStream file_stream = null;
                XmlSerializer xml_serializer = null;

                try
                {
                    file_stream = new FileStream( given_file_path, FileMode.Open, FileAccess.Read );
                    xml_serializer = new XmlSerializer( typeof( T ) );

                    // The cast throws if the XML root maps to a different type; that is caught and
                    // logged like any other read error.
                    deserialized_object = (T)xml_serializer.Deserialize( file_stream );

                    file_stream.Close();
                }
                catch ( Exception exception )
                {
                    Logging.Logger logger = Logging.LogManager.GetInstance();
                    logger.WriteToLog( "XmlSerializationManager", "Deserialize",
                        new object[] { given_file_path, exception.Message } );
                }
                finally
                {
                    if ( file_stream != null )
                    {
                        file_stream.Dispose();
                        file_stream = null;
                    }

                    xml_serializer = null;
                }
            }

            return ( deserialized_object );
        }

        public XmlFileSerializer()
        {
        }
    }
}
