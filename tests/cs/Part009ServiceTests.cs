/*
 * Tests for Updater, the service that loads a saved task by name, builds a j8osm engine for it and
 * writes the activity files of a run: a copy of the task file, the Tasks, Failures and
 * FailureDetails text files under Details, and the Statistics and Parameters XML files under
 * Summary. Each test points the schedule settings file into a fresh temporary folder, saves a
 * task, handles every TaskRunner event into the events list, and calls
 * CreateTaskActivityPersistance, RunTask and CloseTaskActivityPersistance in that order. Further
 * tests check which credential a run uses, how cancellation, the evaluation allowance and a
 * missing task set RunTaskResult, how a task's item list is saved by category, and how list
 * updates report task files that are missing or broken. Some of the settings changed here are
 * process-wide statics (the schedule settings file name and ProductInfo.EvalType), which is why
 * EvalType is restored in finally.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Net;
using App.Core;
using Logging;
using Pelvera.Office.Application.Logging;
using Pelvera.Office.Application.Schedule;
using Pelvera.SPListM;
using Pelvera.SPListM.Updating;
using Pelvera.SPListM.Updating.Model;
using Pelvera.SPListM.Updating.Services;
using Pelvera.Office.SharePoint.ListManager.Updating.Services;
using Pelvera.Office.Application.WindowsManagement;
using Xunit;

/// <summary>
/// Part 009's task service (Updater) as 001's MainForm drives it: CreateTaskActivityPersistance,
/// RunTask, CloseTaskActivityPersistance, with every event of the source handled. The task's site
/// is a closed local port, so the engine's session fails and the run could not continue.
/// </summary>
public class Part009ServiceTests
{
    /// <summary>
    /// The destination site saved with every task, so each engine built from these tasks fails its
    /// first request.
    /// </summary>
    private const string Site = "http://127.0.0.1:9/sites/team";

    /// <summary>
    /// xUnit creates a new instance for each test, so the list starts empty in every test.
    /// </summary>
    private readonly List<string> events = new List<string>();

    private static string NewFolder()
    {
        string folder = Path.Combine(Path.GetTempPath(), "Part009-" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(folder);
        // Sets the schedule settings file name as a static, for every later call in the process,
        // not just this test.
        ScheduleTaskSettings.SetXMLSettingsFileName(Path.Combine(folder, "ScheduleSettings.xml"));
        return folder;
    }

    /// <summary>
    /// A task saved as the wizard saves it, in the user's task folder.
    /// </summary>
    private static TaskSettings SaveTask(string name, bool saveCredential, string profile)
    {
        TaskSettings task = new TaskSettings();
        task.TaskName = name;
        // The type UPDATE matches the type passed to Updater and to GetInstance, which find the
        // task by name and type.
        task.TaskType = "UPDATE";
        task.DestinationSite.URL = Site;
        task.DestinationSite.TargetLibraryUrl = "Docs";
        task.DestinationSite.SaveCredential = saveCredential;
        task.DestinationSite.UserContextName = profile;
        // Save must succeed; it writes TaskSettingsFile into the task's own folder, which the
        // tests delete separately from the temporary folder.
        Assert.True(task.Save());
        return task;
    }

    private Updater NewService(string name, ICredentials credentials)
    {
        // The credentials passed here are the ones the engine uses, unless a scheduled run takes
        // the task's saved profile instead.
        Updater service = new Updater(name, "UPDATE", credentials);
        TaskRunner source = service.TaskRunnerEventSource;
        source.MarqueeChanged += delegate(object sender, bool marquee) { events.Add("marquee " + marquee); };
        source.CancelPermissionChanged += delegate(object sender, bool enabled) { events.Add("enabled " + enabled); };
        // Flattens an activity event to FileName|SheetName|Label|RowCount|ErrorCount; the start of
        // a run shows up as "Starting the task...|||0|0".
        source.TaskActivityLogged += delegate(object sender, ImportEventArgs e) { events.Add(string.Join("|", new string[] { e.FileName, e.SheetName, e.Label, e.RowCount.ToString(), e.ErrorCount.ToString() })); };
        source.TaskStatusChanged += delegate(object sender, FileSource e) { events.Add("status " + e.Name + "|" + e.Path); };
        return service;
    }

    private static RunTaskResult Run(Updater service, string name, bool scheduled)
    {
        // RunTask takes scheduled by ref; the parameter is a copy, so a change RunTask makes is
        // not seen by the caller.
        return service.RunTask(name, ref scheduled);
    }

    [Fact]
    public void ASavedTaskRunsThroughTheServiceAsTheRunnerCallsIt()
    {
        string folder = NewFolder();
        string name = "Part009 " + Guid.NewGuid().ToString("N");
        TaskSettings task = SaveTask(name, false, "");
        string run = Path.Combine(folder, "run");
        Logger logger = LogManager.CreateLogger(LogFileType.CustomLogFile);
        try
        {
            logger.ErrorLogPath = Path.Combine(folder, "Run.log");
            Updater service = NewService(name, new NetworkCredential("jdoe", "secret", "DOM"));
            // Here the run folder is created before persistence starts; the later tests leave that
            // to CreateTaskActivityPersistance.
            Directory.CreateDirectory(run);
            Assert.True(service.CreateTaskActivityPersistance(run));

            // Incomplete, because the engine's session on the site fails.
            Assert.Equal(RunTaskResult.Incomplete, Run(service, name, false));
            Assert.True(service.CloseTaskActivityPersistance());

            Assert.Equal("Starting the task...|||0|0", events[0]);
            Assert.Contains("status DOM\\jdoe|Running", events);
            // Task.xml has the same text as the saved task file.
            Assert.Equal(File.ReadAllText(task.TaskSettingsFile), File.ReadAllText(Path.Combine(run, "Task.xml")));
            Assert.Equal("\"Processed Time\",\"Source File\",\"Source Reference\",\"Status\",\"GUID\",\"Remarks\",\"Container\",\"Created By\"", File.ReadAllLines(Path.Combine(run, "Details", "Tasks.txt"))[0]);
            // Failures.txt holds only its header line and FailureDetails.txt is empty, since no
            // row was processed.
            Assert.Single(File.ReadAllLines(Path.Combine(run, "Details", "Failures.txt")));
            Assert.Equal("", File.ReadAllText(Path.Combine(run, "Details", "FailureDetails.txt")));
            DataSet statistics = new DataSet();
            statistics.ReadXml(Path.Combine(run, "Summary", "Statistics.xml"));
            // The statistics give the task name as SourceIndex and mark the run as having an
            // extraction error, although no row failed.
            Assert.Equal(name, statistics.Tables["ListProcessStatistics"].Rows[0]["SourceIndex"]);
            Assert.Equal("DOM\\jdoe", statistics.Tables["TaskProcessDetails"].Rows[0]["SourceDomainUserName"]);
            Assert.Equal("true", statistics.Tables["TaskProcessDetails"].Rows[0]["DoesContainExtractionError"]);
            Assert.True(File.Exists(Path.Combine(run, "Summary", "Parameters.xml")));
            // Where the run stops: the engine's session on the site.
            Assert.Contains(File.ReadAllLines(Path.Combine(folder, "Run.log")), delegate(string line) { return line.Contains("\tPelvera.SPListM.Updating.j8osm\tRun\t" + Site + " Docs "); });
        }
        finally
        {
            LogManager.Destroy(logger);
            // The task folder is outside the temporary folder, so it is deleted on its own.
            Directory.Delete(task.TaskSettingsFolderPath, true);
            Directory.Delete(folder, true);
        }
    }

    [Fact]
    public void TheResultFollowsCancelTheEvaluationAllowanceAndTheTask()
    {
        string folder = NewFolder();
        string name = "Part009 " + Guid.NewGuid().ToString("N");
        TaskSettings task = SaveTask(name, false, "");
        try
        {
            // Cancelled before the run: the engine is not started.
            Updater service = NewService(name, CredentialCache.DefaultCredentials);
            Assert.True(service.CreateTaskActivityPersistance(Path.Combine(folder, "cancelled")));
            // CancelTask before RunTask makes the run return ByCancellation; an engine exists, but
            // completed stays false.
            Assert.True(service.CancelTask());
            Assert.Equal(RunTaskResult.ByCancellation, Run(service, name, false));
            Assert.False(service.engine.completed);
            Assert.True(service.CloseTaskActivityPersistance());

            // The evaluation allowance used up, with the gate set up as the runner does.
            ProductInfo.EvalType = EvalTypeEnum.Eval;
            // The data folder comes from this environment variable; Initialize sets up the count
            // file in it.
            Environment.SetEnvironmentVariable("SPLISTM_DATA", folder);
            Assert.True(EvalRestrictor.Initialize());
            // Writes a 4-byte zero count, leaving no runs of the allowance, so RunTask returns
            // ByEvalLimit.
            File.WriteAllBytes(EvalRestrictor.CountFilePath, BitConverter.GetBytes(0));
            service = NewService(name, CredentialCache.DefaultCredentials);
            Assert.True(service.CreateTaskActivityPersistance(Path.Combine(folder, "evaluation")));
            Assert.Equal(RunTaskResult.ByEvalLimit, Run(service, name, false));
            Assert.True(service.CloseTaskActivityPersistance());
            ProductInfo.EvalType = EvalTypeEnum.Expired;

            // A task that was never saved.
            service = NewService(name + " gone", CredentialCache.DefaultCredentials);
            Assert.True(service.CreateTaskActivityPersistance(Path.Combine(folder, "gone")));
            // A task name with no saved task gives Incomplete, and no engine is built.
            Assert.Equal(RunTaskResult.Incomplete, Run(service, name + " gone", false));
            Assert.Null(service.engine);
            Assert.True(service.CloseTaskActivityPersistance());
        }
        finally
        {
            ProductInfo.EvalType = EvalTypeEnum.Expired;
            Directory.Delete(task.TaskSettingsFolderPath, true);
            Directory.Delete(folder, true);
        }
    }

    [Fact]
    public void OnlyAScheduledRunTakesTheTasksSavedProfile()
    {
        string folder = NewFolder();
        string name = "Part009 " + Guid.NewGuid().ToString("N");
        string profile = "PART009\\user" + Guid.NewGuid().ToString("N");
        TaskSettings task = SaveTask(name, true, profile);
        NetworkCredential given = new NetworkCredential("jdoe", "secret", "DOM");
        // Stores the profile with the password "saved", and finally deletes it as a Win32 password
        // credential.
        Assert.True(ProfileManager.AddProfile(profile, "saved"));
        try
        {
            Func<bool, Updater> runAs = delegate(bool scheduled)
            {
                Updater service = NewService(name, given);
                // Each call writes to runTrue or runFalse; the second scheduled run reuses the
                // runTrue folder.
                Assert.True(service.CreateTaskActivityPersistance(Path.Combine(folder, "run" + scheduled)));
                Run(service, name, scheduled);
                Assert.True(service.CloseTaskActivityPersistance());
                return service;
            };

            // A scheduled run of a task that saves its credential uses the stored profile: its
            // domain is the part before the backslash, and its password is the stored one.
            NetworkCredential saved = (NetworkCredential)runAs(true).engine.requestClient.Credentials;
            Assert.Equal("PART009", saved.Domain);
            Assert.Equal("saved", saved.Password);
            Assert.Contains("status PART009\\" + profile.Substring(8) + "|Running", events);
            // An unscheduled run uses the very credential object it was given.
            Assert.Same(given, runAs(false).engine.requestClient.Credentials);

            task.DestinationSite.SaveCredential = false;
            Assert.True(task.Save());
            // Once the task no longer saves its credential, even a scheduled run keeps the given
            // credential.
            Assert.Same(given, runAs(true).engine.requestClient.Credentials);
        }
        finally
        {
            StoredCredential.Delete(profile, StoredCredentialType.Win32Password);
            Directory.Delete(task.TaskSettingsFolderPath, true);
            Directory.Delete(folder, true);
        }
    }

    [Fact]
    public void TheEnginesRecordsAndProgressGoToTheActivityFiles()
    {
        string folder = NewFolder();
        string name = "Part009 " + Guid.NewGuid().ToString("N");
        TaskSettings task = SaveTask(name, false, "");
        string run = Path.Combine(folder, "run");
        try
        {
            Updater service = NewService(name, CredentialCache.DefaultCredentials);
            Assert.True(service.CreateTaskActivityPersistance(run));
            // The result is ignored: the failed run leaves an engine behind, which is then driven
            // by hand while the activity files are still open.
            Run(service, name, false);
            j8osm engine = service.engine;
            engine.taskSettings.Metadata.MixedActionOption = true;
            engine.taskSettings.Metadata.ActionColumn = "Action";
            DataTable batch = new DataTable();
            batch.Columns.Add("Path");
            batch.Columns.Add("Action");

            // A row whose action names none: -7, written to the failure files with its row.
            engine.rowCount = 2;
            engine.rowIndex = 0;
            engine.percentPerRow = 50;
            // An unknown action gives -7, so the row goes to Tasks.txt and Failures.txt, and its
            // batch columns go to FailureDetails.txt.
            engine.UpdateRow(batch.Rows.Add("Shared/a.docx", "Archive"));
            // A done item: status 1 (the engine records it once its update went through).
            engine.recordTime = new DateTime(2024, 5, 6, 7, 8, 9);
            engine.recordOperation = "Update";
            engine.recordUrl = "Shared/b.docx";
            engine.recordStatus = 1;
            engine.recordText = "Updated";
            engine.recordDetails = "Title";
            // Remarks join recordText and recordDetails with "; ", giving "Updated; Title".
            engine.WriteRecord();
            engine.rowIndex = 1;
            engine.ReportProgress();
            Assert.True(service.CloseTaskActivityPersistance());

            string[] tasks = File.ReadAllLines(Path.Combine(run, "Details", "Tasks.txt"));
            // A header line plus the two records.
            Assert.Equal(3, tasks.Length);
            Assert.Contains(",\"Shared/a.docx\",\"\",\"-7\",\"\",", tasks[1]);
            Assert.Equal("\"" + engine.recordTime + "\",\"Shared/b.docx\",\"\",\"1\",\"\",\"Updated; Title\",\"\",\"\"", tasks[2]);
            string[] failures = File.ReadAllLines(Path.Combine(run, "Details", "Failures.txt"));
            Assert.Equal(2, failures.Length);
            Assert.Equal(tasks[1], failures[1]);
            string[] details = File.ReadAllLines(Path.Combine(run, "Details", "FailureDetails.txt"));
            // FailureDetails takes its columns from the batch table and adds a GUID column.
            Assert.Equal("\"Path\",\"Action\",\"GUID\"", details[0]);
            Assert.StartsWith("\"Shared/a.docx\",\"Archive\",\"", details[1]);
            Assert.Contains("Update|Shared/b.docx|Shared/b.docx|100|100", events);
            DataSet statistics = new DataSet();
            statistics.ReadXml(Path.Combine(run, "Summary", "Statistics.xml"));
            // Only the -7 row counts as an error; the record with status 1 does not.
            Assert.Equal("1", statistics.Tables["TaskProcessDetails"].Rows[0]["TotalTaskErrorCount"]);
        }
        finally
        {
            Directory.Delete(task.TaskSettingsFolderPath, true);
            Directory.Delete(folder, true);
        }
    }

    /// <summary>
    /// A spreadsheet or metadata task keeps its own item list (one row per path), saves it beside
    /// the task and names it again when the service loads the task; a batch-file task names its
    /// batch file. Paged, as OLE DB can't read the list here.
    /// </summary>
    [Fact]
    public void ATasksItemListIsKeptSavedAndLoadedByItsCategory()
    {
        string folder = NewFolder();
        string name = "Part009 " + Guid.NewGuid().ToString("N");
        foreach (string category in new string[] { "Spreadsheet", "MetadataData", "BatchFile" })
        {
            TaskSettings task = new TaskSettings();
            task.TaskName = name;
            task.TargetCategory = category;
            task.FilePath = "items.csv";
            task.BatchOptions.BatchFileName = "batch.csv";
            task.Paginate = true;
            // Only a batch-file task has no item list of its own.
            bool ownList = category != "BatchFile";
            if (ownList)
            {
                Assert.True(task.UpdateItems.AddUpdateItem("Shared/a.docx", "a.docx", "jdoe"));
                // A second add of the same path is refused, so the list keeps one row per path.
                Assert.False(task.UpdateItems.AddUpdateItem("Shared/a.docx", "a.docx", "jdoe"));
            }
            Assert.True(task.Save());
            // An own list is saved as a header and one row; a batch-file task writes no rows, and
            // a missing file is counted as zero lines.
            Assert.Equal(ownList ? 2 : 0, File.Exists(task.TaskSettingsCSVFile) ? File.ReadAllLines(task.TaskSettingsCSVFile).Length : 0);
            // Reloads the task by name and type; Paginate is set on the loaded copy before
            // UpdateItems is read.
            TaskSettings loaded = TaskSettings.GetInstance(name, "UPDATE");
            loaded.Paginate = true;
            Assert.Equal(ownList ? task.TaskSettingsCSVFile : "batch.csv", loaded.UpdateItems.FileName);
            // Each category reuses the same task name, so its folder is removed before the next
            // category saves.
            Directory.Delete(task.TaskSettingsFolderPath, true);
        }
        Directory.Delete(folder, true);
    }

    [Fact]
    public void UpdateListTellsAMissingOrBrokenTaskFileFromAListThatCannotBeOpened()
    {
        string folder = NewFolder();
        string name = "Part009 " + Guid.NewGuid().ToString("N");
        TaskSettings task = SaveTask(name, false, "");
        string broken = Path.Combine(folder, "broken.xml");
        File.WriteAllText(broken, "<TaskSettings>");
        try
        {
            // An empty path and a file that does not exist are both refused.
            Assert.False(UpdateListService.Update_List("", task.DestinationSite));
            Assert.False(UpdateListService.Update_List(Path.Combine(folder, "gone.xml"), task.DestinationSite));
            // A file that is not well-formed XML gives the format message.
            using (ListUpdater updater = new ListUpdater(broken, task.DestinationSite))
            {
                Assert.False(updater.Succeeded);
                Assert.Equal("The list was not updated: the XML file's format is not valid.", updater.Result.Message);
            }
            // A valid task file fails when the list cannot be opened; that result reports Created
            // as true and has its own message.
            Assert.False(UpdateListService.Update_List(task.TaskSettingsFile, task.DestinationSite));
            using (ListUpdater updater = new ListUpdater(task.TaskSettingsFile, task.DestinationSite))
            {
                Assert.Equal("The list was not updated: the SharePoint list is not valid.", updater.Result.Message);
                Assert.True(updater.Result.Created);
            }
            // An aborted run that left the list updated in part is no success.
            ForwardMessages.Update_List_Types aborted = new ForwardMessages.Update_List_Types();
            aborted.ErrorStatus = "The operation was aborted.";
            // A run that was aborted and did not create or overwrite the list completely gives a
            // false Result.
            aborted.CreatedOrOverwittenCompletely = false;
            Assert.False(new UpdateList(aborted).Result);
        }
        finally
        {
            Directory.Delete(task.TaskSettingsFolderPath, true);
            Directory.Delete(folder, true);
        }
    }
}
