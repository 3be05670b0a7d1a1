/*
 * Checks how a task's schedule is saved and read. Saving a TaskBase writes a schedule file in its
 * settings path and creates a scheduled task, and ScheduleTaskSettings answers questions about
 * scheduled tasks by name. Disabling the schedule and saving again removes both. It also checks
 * that a scheduled task of another program is seen as scheduled but not as this program's, and
 * where task settings folders go. The XML settings file name is static, so NewFolder runs before
 * anything is saved.
 */
using System;
using System.IO;
using App.Core;
using Pelvera.Office.Application.Schedule;
using Pelvera.SPListM;
using TaskScheduler;
using Xunit;

public class Part007TaskTests
{
    private static string NewFolder()
    {
        string folder = Path.Combine(Path.GetTempPath(), "Part007-" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(folder);
        // Points the static settings file name into the new folder, so each test's schedule
        // settings stay in its own folder.
        ScheduleTaskSettings.SetXMLSettingsFileName(Path.Combine(folder, "ScheduleSettings.xml"));
        return folder;
    }

    [Fact]
    public void SaveAndReadTheScheduleOfATask()
    {
        string folder = NewFolder();
        string name = "Part007 " + Guid.NewGuid().ToString("N");
        TaskBase task = new TaskBase(name, "Metadata");
        task.TaskSettingsPath = Path.Combine(folder, "task");
        task.ScheduleSettings.EnableSchedule = true;
        task.ScheduleSettings.HasPasswordChanged = true;
        task.ScheduleSettings.ScheduleRunType = ScheduleTaskRunType.Weekly;
        task.ScheduleSettings.SelectedWeekDays = "MONDAY";
        Assert.True(task.Save());
        Assert.True(File.Exists(task.ScheduleTaskSettingsFile));
        // With true, the check also requires the task to belong to this program. The other-program
        // test below answers false with true and true with false.
        Assert.True(ScheduleTaskSettings.IsTaskScheduled(name, true));
        Assert.True(ScheduleTaskSettings.IsTaskOwnedByCurrentUser(name));
        Assert.True(ScheduleTaskSettings.IsPasswordRequired(name));
        Assert.False(ScheduleTaskSettings.IsTaskScheduledInProgress(name));

        // A new TaskBase of the same name reads the schedule back from what was saved.
        TaskBase read = new TaskBase(name, "Metadata");
        read.Read();
        Assert.True(read.ScheduleSettings.EnableSchedule);
        Assert.Equal(ScheduleTaskRunType.Weekly, read.ScheduleSettings.ScheduleRunType);
        Assert.Equal("MONDAY", read.ScheduleSettings.SelectedWeekDays);

        task.ScheduleSettings.EnableSchedule = false;
        Assert.True(task.Save());
        // Disabling and saving again deletes the schedule file and the scheduled task.
        Assert.False(File.Exists(task.ScheduleTaskSettingsFile));
        Assert.False(ScheduleTaskSettings.IsTaskScheduled(name, false));
        Directory.Delete(folder, true);
    }

    [Fact]
    public void ATaskOfAnotherProgramIsNeitherReadNorRemoved()
    {
        string folder = NewFolder();
        string name = "Part007 " + Guid.NewGuid().ToString("N");
        ScheduledTask other = new TaskService().NewTask(name);
        // The task runs another executable, so checks that ask for this program's tasks reject it.
        other.ApplicationName = "other.exe";
        other.Parameters = "";
        other.Save();
        try
        {
            Assert.True(ScheduleTaskSettings.IsTaskScheduled(name, false));
            Assert.False(ScheduleTaskSettings.IsTaskScheduled(name, true));
            Assert.False(ScheduleTaskSettings.IsPasswordRequired(name));
            ScheduleTaskSettings settings = new ScheduleTaskSettings(name, 0);
            settings.EnableSchedule = true;
            // Loading sets EnableSchedule back to false for a task of another program, so its
            // schedule is not taken over.
            settings.LoadScheduleSettings();
            Assert.False(settings.EnableSchedule);
            // Saving these disabled settings leaves the other program's task in place.
            settings.SaveScheduleSettings();
            Assert.True(new TaskService().Exists(name));
        }
        finally
        {
            // DeleteScheduleTask removes the task even though another program owns it, as the
            // check after this block shows.
            ScheduleTaskSettings.DeleteScheduleTask(name);
        }
        Assert.False(ScheduleTaskSettings.IsTaskScheduled(name, false));
        Directory.Delete(folder, true);
    }

    [Fact]
    public void OnlyTheUserApplicationPathGetsAFolderPerTask()
    {
        string custom = Path.Combine(Path.GetTempPath(), "custom");
        TaskBase task = new TaskBase("T", "Metadata");
        // With no settings path, the folder is the user application path plus the task name. A
        // custom path is used as it is, with Details.XML directly inside it.
        Assert.Equal(CredentialNameSplitter.UserApplicationPath + "\\T", task.TaskSettingsFolderPath);
        Assert.Equal(TaskBase.DetailsFilePathForTask("T"), TaskBase.DetailsFilePathForFolder("T", CredentialNameSplitter.UserApplicationPath));
        task.TaskSettingsPath = custom;
        Assert.Equal(custom, task.TaskSettingsFolderPath);
        Assert.Equal(Path.Combine(custom, "Details.XML"), TaskBase.DetailsFilePathForFolder("T", custom));
    }
}
