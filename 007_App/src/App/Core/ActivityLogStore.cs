using System;
using System.Data;
using System.IO;
using System.Net.Security;
using System.Security.Cryptography.X509Certificates;

namespace App.Core
{
    /// <summary>
    /// The product's data store: the task list, the run records (activity log) and the viewer
    /// settings, kept as one DataSet in an XML file (with its schema) under the per-machine data
    /// folder. The task runner writes a run record per run; the task manager and the cleaner
    /// read, remove and clean them up.
    /// </summary>
    public class ActivityLogStore
    {
        #region Constants
        const string TasksTable = "Tasks";
        const string ActivityLogTable = "ActivityLog";
        const string SettingsTable = "Settings";
        const string TaskNameColumn = "TaskName";
        const string TaskTypeColumn = "TaskType";
        const string StartTimeColumn = "StartTime";
        const string EndTimeColumn = "EndTime";
        const string RemarksColumn = "Remarks";
        const string SourceUserColumn = "SourceUser";
        const string UnlockColumn = "Unlock";
        const string UnreadColumn = "Unread";
        const string ActivityLogPathColumn = "ActivityLogPath";
        const string UseExclusiveModeColumn = "UseExclusiveMode";
        /// <summary>
        /// Names another data folder (tests, a try without the machine-wide folder).
        /// </summary>
        const string DataPathVariable = "SPLISTM_DATA";
        const string ProductFolder = "SPListM";
        const string StoreFileName = "ActivityLogStore.xml";
        const string HistoryFolderName = "History";
        const string ErrorLogFolderName = "ErrorLog";
        #endregion

        private readonly DataSet dataSet;

        /// <summary>
        /// Reads the store file; with no file yet, the store starts empty.
        /// </summary>
        public ActivityLogStore()
        {
            dataSet = CreateDataSet();
            string storeFile = GetStoreFile();
            if (File.Exists(storeFile))
                dataSet.ReadXml(storeFile, XmlReadMode.IgnoreSchema);
            dataSet.AcceptChanges();
        }

        #region Folders

        /// <summary>
        /// The per-machine data folder, ending with a separator so that file and folder names
        /// can be appended.
        /// </summary>
        public static string GetDataPath()
        {
            string path = Environment.GetEnvironmentVariable(DataPathVariable);
            if (string.IsNullOrEmpty(path))
                path = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), ProductFolder);
            if (!path.EndsWith(Path.DirectorySeparatorChar.ToString()))
                path += Path.DirectorySeparatorChar;
            return path;
        }

        /// <summary>
        /// The folder the programs are installed in; the task runner keeps each run's activity
        /// folder there, so the run records hold paths relative to it.
        /// </summary>
        public static string GetApplicationPath()
        {
            return AppDomain.CurrentDomain.BaseDirectory;
        }

        public static string GetHistoryFolder()
        {
            return GetDataPath() + HistoryFolderName;
        }

        public static string GetErrorLogPath()
        {
            return GetDataPath() + ErrorLogFolderName;
        }

        private static string GetStoreFile()
        {
            return GetDataPath() + StoreFileName;
        }

        #endregion

        #region Startup

        /// <summary>
        /// Creates the data folder and reads the store; returns the error text, or an empty
        /// string when the store can be used.
        /// </summary>
        public static string CheckPrerequisites()
        {
            try
            {
                Directory.CreateDirectory(GetDataPath());
                new ActivityLogStore();
                return string.Empty;
            }
            catch (Exception exception)
            {
                return exception.Message;
            }
        }

        /// <summary>
        /// The name of this installation in run keys: the machine name.
        /// </summary>
        public static string GetInstanceName()
        {
            return Environment.MachineName;
        }

        /// <summary>
        /// A run key belongs to this installation when it starts with its instance name.
        /// </summary>
        public static bool CheckRunKey(string runKey, bool ignoreCase)
        {
            return !string.IsNullOrEmpty(runKey) && runKey.StartsWith(GetInstanceName(),
                ignoreCase ? StringComparison.OrdinalIgnoreCase : StringComparison.Ordinal);
        }

        /// <summary>
        /// Accepts a server certificate when the platform found no error in it.
        /// </summary>
        public static bool ValidateServerCertificate(object sender, X509Certificate certificate, X509Chain chain, SslPolicyErrors sslPolicyErrors)
        {
            return sslPolicyErrors == SslPolicyErrors.None;
        }

        /// <summary>
        /// The window of the program whose thread uses the store (the task manager's main window
        /// hands itself in at start); kept for callers that have to marshal onto that thread.
        /// </summary>
        public static System.Windows.Forms.Form EventTarget { get; private set; }

        public static void InitFormEventTarget(System.Windows.Forms.Form form)
        {
            EventTarget = form;
        }

        #endregion

        #region Data

        public DataSet GetDataSet()
        {
            return dataSet;
        }

        /// <summary>
        /// The run records: one row per run, keyed by task name and start time.
        /// </summary>
        public DataTable GetActivityLogTable()
        {
            return dataSet.Tables[ActivityLogTable];
        }

        /// <summary>
        /// Writes the whole DataSet to the store file.
        /// </summary>
        public void SaveChanges()
        {
            Save(dataSet);
        }

        public bool GetUseExclusiveMode()
        {
            DataTable settings = dataSet.Tables[SettingsTable];
            return settings.Rows.Count > 0 && (bool)settings.Rows[0][UseExclusiveModeColumn];
        }

        public void SetUseExclusiveMode(bool useExclusiveMode)
        {
            DataTable settings = dataSet.Tables[SettingsTable];
            if (settings.Rows.Count == 0)
                settings.Rows.Add(useExclusiveMode);
            else
                settings.Rows[0][UseExclusiveModeColumn] = useExclusiveMode;
        }

        /// <summary>
        /// Removes the run records of tasks that are no longer in the task list, with their
        /// activity folders; True when a record was removed.
        /// </summary>
        public bool CleanupHistory()
        {
            bool removed = false;
            DataTable activityLog = GetActivityLogTable();
            foreach (DataRow row in activityLog.Select())
            {
                if (dataSet.Tables[TasksTable].Rows.Find(row[TaskNameColumn]) == null
                    && DeleteActivityLogFolder(row[ActivityLogPathColumn].ToString(), false))
                {
                    RemoveActivityLogEntry((string)row[TaskNameColumn], (DateTime)row[StartTimeColumn], activityLog, row);
                    removed = true;
                }
            }
            return removed;
        }

        /// <summary>
        /// Removes a run record (the given row, or the one found by task name and start time)
        /// from the store's run table and saves the store.
        /// </summary>
        public static void RemoveActivityLogEntry(string taskName, DateTime startTime, DataTable table, DataRow row = null)
        {
            if (row == null)
                row = table.Rows.Find(new object[] { taskName, startTime });
            if (row != null)
                table.Rows.Remove(row);
            Save(table.DataSet);
        }

        /// <summary>
        /// Deletes a run's activity folder (relative paths are under the application path).
        /// True when it is gone; a failure gives False, or is thrown when throwOnError is set.
        /// </summary>
        public static bool DeleteActivityLogFolder(string path, bool throwOnError)
        {
            if (string.IsNullOrEmpty(path))
                return true;
            try
            {
                string folder = Path.Combine(GetApplicationPath(), path);
                if (Directory.Exists(folder))
                    Directory.Delete(folder, true);
                return true;
            }
            catch (Exception)
            {
                if (throwOnError)
                    throw;
                return false;
            }
        }

        /// <summary>
        /// Elapsed time as hours:minutes:seconds, e.g. 26:03:09.
        /// </summary>
        public static string FormatElapsedTime(TimeSpan elapsed)
        {
            return string.Format("{0:00}:{1:00}:{2:00}", (int)elapsed.TotalHours, elapsed.Minutes, elapsed.Seconds);
        }

        private static void Save(DataSet data)
        {
            data.AcceptChanges();
            data.WriteXml(GetStoreFile(), XmlWriteMode.WriteSchema);
        }

        private static DataSet CreateDataSet()
        {
            DataSet data = new DataSet(ProductFolder);

            DataTable tasks = data.Tables.Add(TasksTable);
            tasks.Columns.Add(TaskNameColumn, typeof(string));
            tasks.Columns.Add(TaskTypeColumn, typeof(string));
            tasks.PrimaryKey = new DataColumn[] { tasks.Columns[TaskNameColumn] };

            // The task runner writes the columns in this order.
            DataTable activityLog = data.Tables.Add(ActivityLogTable);
            activityLog.Columns.Add(TaskNameColumn, typeof(string));
            activityLog.Columns.Add(TaskTypeColumn, typeof(string));
            activityLog.Columns.Add(StartTimeColumn, typeof(DateTime));
            activityLog.Columns.Add(EndTimeColumn, typeof(DateTime));
            activityLog.Columns.Add(RemarksColumn, typeof(string));
            activityLog.Columns.Add(SourceUserColumn, typeof(string));
            activityLog.Columns.Add(UnlockColumn, typeof(bool));
            activityLog.Columns.Add(UnreadColumn, typeof(bool));
            activityLog.Columns.Add(ActivityLogPathColumn, typeof(string));
            activityLog.PrimaryKey = new DataColumn[] { activityLog.Columns[TaskNameColumn], activityLog.Columns[StartTimeColumn] };

            data.Tables.Add(SettingsTable).Columns.Add(UseExclusiveModeColumn, typeof(bool));
            return data;
        }

        #endregion
    }
}
