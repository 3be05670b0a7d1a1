namespace Logging
{
    /// <summary>
    /// A name/value line written at the top of every log file the logger opens.
    /// </summary>
    public class LogHeader
    {
        private string name;
        private string value;

        public LogHeader(string name, string value)
        {
            this.name = name;
            this.value = value;
        }

        public string Name
        {
            get { return name; }
        }

        public string Value
        {
            get { return value; }
        }
    }
}
