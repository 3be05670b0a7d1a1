/*
 * Checks ActivityLogStore, an XML-backed data set of task run records and tasks kept in the data
 * folder named by the environment variable. Each test gets its own folder, and CheckPrerequisites
 * returning an empty string marks the store as usable. Results are read back through a fresh
 * instance, so the checks see what was saved rather than an in-memory table. Tests cover saving
 * and overwriting run records, matching run keys, removing entries and their folders, the
 * exclusive-mode flag, and pruning history of tasks missing from the Tasks table.
 */
using System;
using System.Data;
using System.IO;
using App.Core;
using Xunit;

public class Part007StoreTests : IDisposable
{
    private readonly string dataFolder = Path.Combine(Path.GetTempPath(), "Part007Store-" + Guid.NewGuid().ToString("N"));

    public Part007StoreTests()
    {
        Environment.SetEnvironmentVariable("SPLISTM_DATA", dataFolder);
        // The test does not create the folder, yet the store file later appears in it.
        Assert.Equal(string.Empty, ActivityLogStore.CheckPrerequisites());
    }

    public void Dispose()
    {
        if (Directory.Exists(dataFolder))
            Directory.Delete(dataFolder, true);
    }

    // As the task runner saves a run record: find by task and start, add or overwrite, save.
    private static void SaveRunRecord(string task, DateTime start, string status, bool ended, string runKey)
    {
        ActivityLogStore store = new ActivityLogStore();
        DataTable table = store.GetActivityLogTable();
        // Values follow the table's column order. The run key goes last and is read back as
        // ActivityLogPath.
        object[] values = { task, "Metadata", start, DateTime.Now, status, "DOMAIN\\user", ended, true, runKey };
        // Rows.Find with two values needs a two-column primary key, here task name and start time.
        DataRow row = table.Rows.Find(new object[] { task, start });
        if (row == null)
            table.Rows.Add(values);
        else
            row.ItemArray = values;
        store.SaveChanges();
    }

    [Fact]
    public void SaveAndReadRunRecords()
    {
        DateTime start = DateTime.Now;
        string runKey = ActivityLogStore.GetInstanceName() + "_Weekly_1";
        SaveRunRecord("Weekly", start, "Started", false, runKey);
        SaveRunRecord("Weekly", start, "Completed", true, runKey);

        DataRow[] rows = new ActivityLogStore().GetActivityLogTable().Select("TaskName = 'Weekly'", "StartTime DESC");
        Assert.Single(rows);
        Assert.Equal(start, (DateTime)rows[0]["StartTime"]);
        Assert.Equal("Completed", rows[0]["Remarks"]);
        Assert.True((bool)rows[0]["Unlock"]);
        Assert.Equal(runKey, rows[0]["ActivityLogPath"]);
        Assert.True(File.Exists(Path.Combine(dataFolder, "ActivityLogStore.xml")));
    }

    [Fact]
    public void ClearTheRunRecordOfACancelledRun()
    {
        DateTime start = DateTime.Now;
        // The run key is built on a lower-cased instance name and is still accepted, while the
        // same key behind another prefix is not.
        string runKey = ActivityLogStore.GetInstanceName().ToLowerInvariant() + "_Daily_1";
        SaveRunRecord("Daily", start, "Started", false, runKey);
        Assert.True(ActivityLogStore.CheckRunKey(runKey, true));
        Assert.False(ActivityLogStore.CheckRunKey("OTHER-" + runKey, true));

        ActivityLogStore store = new ActivityLogStore();
        // A fresh store then finds no rows, so RemoveActivityLogEntry saves the removal itself.
        ActivityLogStore.RemoveActivityLogEntry("Daily", start, store.GetActivityLogTable());
        Assert.Equal(0, new ActivityLogStore().GetActivityLogTable().Rows.Count);
    }

    [Fact]
    public void RemoveAnEntryAndItsActivityFolder()
    {
        DateTime start = DateTime.Now;
        string runKey = "Part007Store-" + Guid.NewGuid().ToString("N");
        // The activity folder lies under the application path and is named by the run key stored
        // in the record.
        string folder = Path.Combine(ActivityLogStore.GetApplicationPath(), runKey);
        Directory.CreateDirectory(folder);
        File.WriteAllText(Path.Combine(folder, "tasks.log"), "run");
        SaveRunRecord("Monthly", start, "Completed", true, runKey);

        ActivityLogStore store = new ActivityLogStore();
        DataTable table = store.GetActivityLogTable();
        DataRow row = table.Select("TaskName = 'Monthly'")[0];
        // The folder is deleted first, while the row that holds its path still exists.
        Assert.True(ActivityLogStore.DeleteActivityLogFolder((string)row["ActivityLogPath"], false));
        ActivityLogStore.RemoveActivityLogEntry("Monthly", start, table, row);
        Assert.False(Directory.Exists(folder));
        Assert.Equal(0, new ActivityLogStore().GetActivityLogTable().Rows.Count);

        // A record without a folder can be removed, and the application folder stays.
        Assert.True(ActivityLogStore.DeleteActivityLogFolder("", false));
        Assert.True(Directory.Exists(ActivityLogStore.GetApplicationPath()));
    }

    [Fact]
    public void ExclusiveModeIsKept()
    {
        // A new store starts with exclusive mode off. After SaveChanges, a new instance reads it
        // back as on.
        Assert.False(new ActivityLogStore().GetUseExclusiveMode());
        ActivityLogStore store = new ActivityLogStore();
        store.SetUseExclusiveMode(true);
        store.SaveChanges();
        Assert.True(new ActivityLogStore().GetUseExclusiveMode());
    }

    [Fact]
    public void TheTaskTableAndTheHistoryOfDeletedTasks()
    {
        ActivityLogStore store = new ActivityLogStore();
        // Only Kept gets a row in Tasks. Deleted gets run records but no task row.
        store.GetDataSet().Tables["Tasks"].Rows.Add("Kept", "Metadata");
        store.SaveChanges();
        SaveRunRecord("Kept", DateTime.Now, "Completed", true, "");
        SaveRunRecord("Deleted", DateTime.Now, "Completed", true, "");

        DataRow[] tasks = new ActivityLogStore().GetDataSet().Tables["Tasks"].Select("TaskName = 'Kept'");
        Assert.Equal("Metadata", tasks[0]["TaskType"]);
        // CleanupHistory drops run records whose task has no row in Tasks, here those of Deleted,
        // and returns true when it removed any. The second call finds nothing and returns false.
        Assert.True(new ActivityLogStore().CleanupHistory());
        DataTable history = new ActivityLogStore().GetActivityLogTable();
        Assert.Single(history.Rows);
        Assert.Equal("Kept", history.Rows[0]["TaskName"]);
        Assert.False(new ActivityLogStore().CleanupHistory());
    }

    [Fact]
    public void AnUnreadableStoreIsAStartupError()
    {
        // A malformed store file makes CheckPrerequisites return a message instead of an empty
        // string.
        File.WriteAllText(Path.Combine(dataFolder, "ActivityLogStore.xml"), "<not a store");
        Assert.NotEqual(string.Empty, ActivityLogStore.CheckPrerequisites());

        Directory.Delete(dataFolder, true);
        // A file where the data folder should be also yields a message rather than an exception.
        File.WriteAllText(dataFolder, "a file where the data folder belongs");
        Assert.NotEqual(string.Empty, ActivityLogStore.CheckPrerequisites());
        File.Delete(dataFolder);
    }
}
