using System;
using System.Collections;
using System.Diagnostics;
using System.IO;
using System.Text;
using System.Threading;
using Pelvera.Office.Application.Logging;

namespace Logging
{
    /// <summary>
    /// Writes timestamped entries (source, method, texts or an exception) to the error log
    /// file. Setting ErrorLogPath opens or switches the file; a path without an extension is a
    /// folder that gets the product's log file. Before a path is set, entries go to the trace
    /// listeners. With EnableSignaling, each entry sets the named event GatewaySignalName, so a
    /// watching program learns that the log has grown.
    /// </summary>
    public class Logger
    {
        private const string DefaultLogFileName = "ErrorLog.txt";
        private readonly object sync = new object();
        private readonly LogFileType logFileType;
        private string errorLogPath;
        private string errorLogFile;

        internal Logger(LogFileType logFileType)
        {
            this.logFileType = logFileType;
        }

        public string ProductName { get; set; }

        public string ProductLongName { get; set; }

        public string ProductVersion { get; set; }

        public string GatewaySignalName { get; set; }

        public bool EnableSignaling { get; set; }

        /// <summary>
        /// LogHeader entries written at the top of each log file opened after they are set.
        /// </summary>
        public ArrayList LogHeaders { get; set; }

        public LogFileType LogFileType
        {
            get { return logFileType; }
        }

        /// <summary>
        /// The file entries are written to.
        /// </summary>
        public string ErrorLogFile
        {
            get { return errorLogFile; }
        }

        public string ErrorLogPath
        {
            get { return errorLogPath; }
            set
            {
                if (string.IsNullOrEmpty(value))
                    throw new LogConfigException("The error log path is empty.");
                string path = Path.IsPathRooted(value) ? value : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, value);
                string file = Path.HasExtension(path) ? path : Path.Combine(path, DefaultLogFileName);
                try
                {
                    Directory.CreateDirectory(Path.GetDirectoryName(file));
                    using (StreamWriter writer = new StreamWriter(file, true, Encoding.UTF8))
                    {
                        if (LogHeaders != null)
                            foreach (LogHeader header in LogHeaders)
                                writer.WriteLine(header.Name + ": " + header.Value);
                    }
                }
                catch (Exception exc)
                {
                    throw new ErrorLogException(exc.Message, exc);
                }
                lock (sync)
                {
                    errorLogPath = value;
                    errorLogFile = file;
                }
            }
        }

        public void WriteToLog(string source, string method, params object[] texts)
        {
            StringBuilder line = new StringBuilder();
            if (texts != null)
                foreach (object text in texts)
                {
                    if (line.Length > 0)
                        line.Append(" ");
                    line.Append(Convert.ToString(text));
                }
            Write(source, method, line.ToString());
        }

        public void WriteToLog(string source, string method, Exception exc)
        {
            Write(source, method, exc == null ? string.Empty : exc.ToString());
        }

        internal void Close()
        {
            lock (sync)
            {
                errorLogFile = null;
                errorLogPath = null;
            }
        }

        private void Write(string source, string method, string text)
        {
            string entry = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + "\t" + source + "\t" + method + "\t" + text;
            lock (sync)
            {
                if (errorLogFile == null)
                    Trace.WriteLine(entry);
                else
                    File.AppendAllText(errorLogFile, entry + Environment.NewLine, Encoding.UTF8);
            }
            if (EnableSignaling && !string.IsNullOrEmpty(GatewaySignalName))
            {
                EventWaitHandle signal;
                if (EventWaitHandle.TryOpenExisting(GatewaySignalName, out signal))
                    using (signal)
                        signal.Set();
            }
        }
    }
}
