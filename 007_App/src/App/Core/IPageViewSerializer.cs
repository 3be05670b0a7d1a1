using System.Windows.Forms;

namespace App.Core
{
    /// <summary>
    /// Provides log persistence
    /// </summary>
    public interface IPageViewSerializer
    {
        void Serialize(string pageViewName, string fileName);
    }
}
