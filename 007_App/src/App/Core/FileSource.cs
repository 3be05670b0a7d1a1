/*
 * An immutable pair of a name and a path, created only inside this assembly and read through two
 * getters.
 */
namespace App.Core
{
    public class FileSource
    {
        private string path;
        private string name;

        
        internal FileSource(string name, string path)
        {
            this.name = name;
            this.path = path;
        }

        public string Name
        {
            get { return name; }
        }

        public string Path
        {
            get { return path; }
        }
    }

}
