using Pelvera.Office.Application.Logging;

namespace Logging
{
    /// <summary>
    /// Holds the one logger of the process. A program creates it at start-up
    /// (CreateLogger) and destroys it at exit; libraries reach it through GetInstance.
    /// </summary>
    public static class LogManager
    {
        private static readonly object sync = new object();
        private static Logger instance;

        public static Logger CreateLogger(LogFileType logFileType)
        {
            lock (sync)
            {
                if (instance != null)
                    instance.Close();
                instance = new Logger(logFileType);
                return instance;
            }
        }

        /// <summary>
        /// The process logger; a library running without a host program gets a text logger
        /// that writes to the trace listeners until a log path is set.
        /// </summary>
        public static Logger GetInstance()
        {
            lock (sync)
            {
                if (instance == null)
                    instance = new Logger(LogFileType.Text);
                return instance;
            }
        }

        public static void Destroy(Logger logger)
        {
            lock (sync)
            {
                if (logger != null)
                    logger.Close();
                if (ReferenceEquals(logger, instance))
                    instance = null;
            }
        }
    }
}
