/*
 * Creates a custom-file logger, gives it one header and a log path in a new temp folder, and
 * writes an entry through the LogManager instance. It then checks the header line, the
 * tab-separated entry, and that an empty path is refused.
 */
using System;
using System.Collections;
using System.IO;
using Logging;
using Pelvera.Office.Application.Logging;
using Xunit;

public class Part007LoggingTests
{
    [Fact]
    public void TheLoggerWritesALogFileWithItsHeaders()
    {
        // The test never creates this folder, so the write itself has to create it.
        string file = Path.Combine(Path.GetTempPath(), "Part007-" + Guid.NewGuid().ToString("N"), "Run.log");
        Logger logger = LogManager.CreateLogger(LogFileType.CustomLogFile);
        try
        {
            ArrayList headers = new ArrayList();
            headers.Add(new LogHeader("Task", "Nightly"));
            logger.LogHeaders = headers;
            logger.ErrorLogPath = file;
            LogManager.GetInstance().WriteToLog("Part007", "Test", "first", 2);
            string[] lines = File.ReadAllLines(file);
            Assert.Equal("Task: Nightly", lines[0]);
            // The entry ends with source, category, then the message and the number joined by a
            // space. Whatever precedes the first tab is not checked.
            Assert.Contains(lines, delegate(string line) { return line.EndsWith("\tPart007\tTest\tfirst 2"); });
            Assert.Throws<LogConfigException>(delegate { logger.ErrorLogPath = ""; });
        }
        finally
        {
            // Runs even when an assertion fails, releasing the logger made by CreateLogger and
            // removing the temp folder.
            LogManager.Destroy(logger);
            Directory.Delete(Path.GetDirectoryName(file), true);
        }
    }
}
