using System;

namespace Logging
{
    /// <summary>
    /// The error log file could not be opened or written.
    /// </summary>
    public class ErrorLogException : Exception
    {
        public ErrorLogException(string message, Exception inner) : base(message, inner)
        {
        }
    }

    /// <summary>
    /// The logger was given a setting it cannot use (an empty log path).
    /// </summary>
    public class LogConfigException : Exception
    {
        public LogConfigException(string message) : base(message)
        {
        }
    }
}
