namespace Pelvera.Office.Application.Logging
{
    /// <summary>
    /// Kind of log a program opens: the programs' shared text log, or a log file of its own
    /// (the task runner's per-run log).
    /// </summary>
    public enum LogFileType
    {
        Text = 0,
        CustomLogFile = 1
    }
}
