using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Reflection;
using System.Xml.Serialization;
using App.Core;
using TaskScheduler;

namespace Pelvera.Office.Application.Schedule
{
    /// <summary>
    /// A task's schedule and its Windows Task Scheduler entry, which starts
    /// DefaultScheduleApplicationPath with the task name under UserName. The schedules this
    /// program made are kept in the XML settings file (SetXMLSettingsFileName), so a task of
    /// another program with the same name is told apart from them.
    /// </summary>
    public class ScheduleTaskSettings
    {
        private static string xmlSettingsFileName = Path.Combine(System.Windows.Forms.Application.StartupPath, "ScheduleSettings.xml");
        private static string defaultScheduleApplicationPath = Path.Combine(System.Windows.Forms.Application.StartupPath, "SPListMTaskRunner.exe");

        public ScheduleTaskSettings()
        {
            ScheduleTaskName = string.Empty;
            ScheduleTaskDescription = string.Empty;
            UserName = CurrentUserName;
            Password = string.Empty;
            StartTime = string.Empty;
            StartDate = string.Empty;
            EndDate = string.Empty;
            SelectedWeekDays = string.Empty;
            SelectedMonths = string.Join("|", CultureInfo.InvariantCulture.DateTimeFormat.MonthNames, 0, 12);
            DaysInterval = 1;
            WeeksInterval = 1;
            DayOfMonth = 1;
        }

        public ScheduleTaskSettings(string scheduleTaskName, int scheduleRunType)
            : this()
        {
            ScheduleTaskName = scheduleTaskName;
            ScheduleRunType = (ScheduleTaskRunType)scheduleRunType;
        }

        #region Settings

        public string ScheduleTaskName { get; set; }

        public string ScheduleTaskDescription { get; set; }

        public bool EnableSchedule { get; set; }

        /// <summary>
        /// The account the task runs under, as DOMAIN\user.
        /// </summary>
        public string UserName { get; set; }

        [XmlIgnore]
        public string Password { get; set; }

        /// <summary>
        /// Only when set does SaveScheduleSettings hand UserName and Password to the scheduler.
        /// </summary>
        [XmlIgnore]
        public bool HasPasswordChanged { get; set; }

        public ScheduleTaskRunType ScheduleRunType { get; set; }

        public string StartTime { get; set; }

        public string StartDate { get; set; }

        public string EndDate { get; set; }

        public bool HasEndDate { get; set; }

        public bool IsRepeated { get; set; }

        /// <summary>
        /// Minutes between repeated runs.
        /// </summary>
        public int RepeatedCount { get; set; }

        /// <summary>
        /// Minutes the repetition lasts.
        /// </summary>
        public int RepeatedDuration { get; set; }

        public int DaysInterval { get; set; }

        public int WeeksInterval { get; set; }

        public string SelectedWeekDays { get; set; }

        public int DayOfMonth { get; set; }

        public ScheduleTaskWeekPart WeekPart { get; set; }

        public ScheduleTaskWeekDays WeekDays { get; set; }

        /// <summary>
        /// Month names separated by '|'.
        /// </summary>
        public string SelectedMonths { get; set; }

        /// <summary>
        /// Idle minutes before an OnIdle run.
        /// </summary>
        public int IdleInterval { get; set; }

        public static string DefaultScheduleApplicationPath
        {
            get { return defaultScheduleApplicationPath; }
            set { defaultScheduleApplicationPath = value; }
        }

        #endregion

        #region Scheduler

        public static void SetXMLSettingsFileName(string fileName)
        {
            xmlSettingsFileName = fileName;
        }

        /// <summary>
        /// Whether the scheduler holds a task of this name; with scheduledByThisProgram, only
        /// one that this program scheduled counts.
        /// </summary>
        public static bool IsTaskScheduled(string taskName, bool scheduledByThisProgram)
        {
            if (!new TaskService().Exists(taskName))
                return false;
            return !scheduledByThisProgram || LoadStore().Exists(delegate(ScheduleTaskSettings s) { return IsNamed(s, taskName); });
        }

        public static bool IsTaskOwnedByCurrentUser(string taskName)
        {
            return IsTaskScheduled(taskName, false) &&
                string.Equals(new TaskService().GetTask(taskName).UserName, CurrentUserName, StringComparison.OrdinalIgnoreCase);
        }

        public static bool IsTaskScheduledInProgress(string taskName)
        {
            return IsTaskScheduled(taskName, false) && new TaskService().GetTask(taskName).IsRunning;
        }

        /// <summary>
        /// Whether this program's scheduled task runs under an account, whose password the
        /// scheduler needs.
        /// </summary>
        public static bool IsPasswordRequired(string taskName)
        {
            return IsTaskScheduled(taskName, true) && !string.IsNullOrEmpty(new TaskService().GetTask(taskName).UserName);
        }

        public static void DeleteScheduleTask(string taskName)
        {
            TaskService scheduler = new TaskService();
            if (scheduler.Exists(taskName))
                scheduler.DeleteTask(taskName);
            List<ScheduleTaskSettings> store = LoadStore();
            store.RemoveAll(delegate(ScheduleTaskSettings s) { return IsNamed(s, taskName); });
            XmlFileSerializer<List<ScheduleTaskSettings>>.Save(store, xmlSettingsFileName);
        }

        /// <summary>
        /// Reads the schedule this program keeps for ScheduleTaskName; a task it has not
        /// scheduled keeps its settings with EnableSchedule off.
        /// </summary>
        public void LoadScheduleSettings()
        {
            ScheduleTaskSettings stored = LoadStore().Find(delegate(ScheduleTaskSettings s) { return IsNamed(s, ScheduleTaskName); });
            if (stored == null || !IsTaskScheduled(ScheduleTaskName, true))
            {
                EnableSchedule = false;
                return;
            }
            foreach (PropertyInfo property in typeof(ScheduleTaskSettings).GetProperties(BindingFlags.Public | BindingFlags.Instance))
                if (!property.IsDefined(typeof(XmlIgnoreAttribute), false))
                    property.SetValue(this, property.GetValue(stored, null), null);
        }

        /// <summary>
        /// With EnableSchedule, creates or updates the scheduler's task and keeps its schedule;
        /// without it, removes the task this program scheduled.
        /// </summary>
        public void SaveScheduleSettings()
        {
            TaskService scheduler = new TaskService();
            List<ScheduleTaskSettings> store = LoadStore();
            bool scheduledByThisProgram = store.RemoveAll(delegate(ScheduleTaskSettings s) { return IsNamed(s, ScheduleTaskName); }) > 0;
            if (EnableSchedule)
            {
                ScheduledTask task = scheduler.Exists(ScheduleTaskName) ? scheduler.GetTask(ScheduleTaskName) : scheduler.NewTask(ScheduleTaskName);
                task.ApplicationName = DefaultScheduleApplicationPath;
                task.Parameters = "\"" + ScheduleTaskName + "\"";
                task.Comment = ScheduleTaskDescription;
                if (HasPasswordChanged)
                    task.SetAccountInformation(UserName, Password);
                task.Save();
                store.Add(this);
            }
            else if (scheduledByThisProgram && scheduler.Exists(ScheduleTaskName))
            {
                scheduler.DeleteTask(ScheduleTaskName);
            }
            XmlFileSerializer<List<ScheduleTaskSettings>>.Save(store, xmlSettingsFileName);
        }

        #endregion

        private static string CurrentUserName
        {
            get { return Environment.UserDomainName + "\\" + Environment.UserName; }
        }

        private static bool IsNamed(ScheduleTaskSettings settings, string taskName)
        {
            return string.Equals(settings.ScheduleTaskName, taskName, StringComparison.OrdinalIgnoreCase);
        }

        private static List<ScheduleTaskSettings> LoadStore()
        {
            return XmlFileSerializer<List<ScheduleTaskSettings>>.Load(xmlSettingsFileName) ?? new List<ScheduleTaskSettings>();
        }
    }
}
