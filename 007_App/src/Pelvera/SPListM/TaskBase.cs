/*
 * Holds a task's name and type, and works out where the task's files live. By default they sit in
 * a subfolder named after the task under CredentialNameSplitter.UserApplicationPath; a folder set
 * through SetNetworkLocation is used directly instead. The constructor creates the task's schedule
 * settings. Read and Save copy the current task name into those settings before loading or saving
 * them. Save also writes or removes ScheduleDetails.XML, and the static helpers build Details.XML
 * paths and open files without an instance.
 */
using System;
using System.Xml;
using System.Xml.Serialization;
using System.IO;
using App.Core;
using Pelvera.Office.Application.Schedule;

namespace Pelvera.SPListM
{
    [Serializable]
    [XmlType("TaskBase")]
    public class TaskBase
    {
        [XmlIgnore]
        private string _taskType;
        [XmlIgnore]
        private string _taskName;

        public TaskBase(string _currentTaskName, string _currentTaskType)
        {
            // This is the default CSV name; subclasses can replace it through the protected
            // TaskSettingsCSVFileName property.
            _taskSettingsCSVFileName = "ItemsToUpdate.CSV";                        
            _taskName = _currentTaskName;
            _taskType = _currentTaskType;
            ScheduleSettings = new ScheduleTaskSettings(_currentTaskName, 0);
            ScheduleSettings.ScheduleTaskDescription = "SPListM Task Wizard";
            // This is a static setting, so each new TaskBase overwrites it for every
            // ScheduleTaskSettings.
            ScheduleTaskSettings.DefaultScheduleApplicationPath = 
                System.Windows.Forms.Application.StartupPath + "\\SPListMTaskRunner.exe";    
        }
        /// <summary>
        /// The task's XML does not include this; Save writes it to its own file,
        /// ScheduleDetails.XML.
        /// </summary>
        [XmlIgnore]
        public ScheduleTaskSettings ScheduleSettings;

        [XmlAttribute]
        public string TaskType
        {
            set { _taskType = value; }
            get { return _taskType; }
        }
        [XmlAttribute]
        public string TaskName
        {
            set { _taskName = value; }
            get { return _taskName; }
        }

        #region "File Handling"

        [XmlIgnore]
        private string _taskSettingsPath;
        [XmlIgnore]
        public string TaskSettingsPath
        {
            get
            {
                // When no path was set, the per-user application path is used.
                if (_taskSettingsPath != null)
                    return _taskSettingsPath;
                else
                    return CredentialNameSplitter.UserApplicationPath;
            }
            set { _taskSettingsPath = value; }
        }
        [XmlIgnore]
        private string _taskSettingsCSVFileName;
        [XmlIgnore]
        public string TaskSettingsFolderPath
        {
            get
            {
                // With UserApplicationPath "C:\U" and task "Sync", the folder is "C:\U\Sync". A
                // set path such as "\\srv\tasks" is used as is, with no task subfolder. Setting
                // the path to UserApplicationPath itself acts like the default.
                if (CredentialNameSplitter.UserApplicationPath != TaskSettingsPath)
                    return TaskSettingsPath;
                else
                    return TaskSettingsPath + "\\" + _taskName;
            }
        }
        [XmlIgnore]
        public string TaskSettingsFile
        {
            get { return TaskSettingsFolderPath + "\\Details.XML"; }
        }
        [XmlIgnore]
        public string ScheduleTaskSettingsFile
        {
            get { return TaskSettingsFolderPath + "\\ScheduleDetails.XML"; }
        }
        [XmlIgnore]
        protected string TaskSettingsCSVFileName
        {
            set { _taskSettingsCSVFileName = value; }
            get { return _taskSettingsCSVFileName; }
        }
        [XmlIgnore]
        public string TaskSettingsCSVFile
        {
            // Unlike the other file properties, this uses Path.Combine, so a rooted CSV file name
            // replaces the folder entirely.
            get { return Path.Combine(TaskSettingsFolderPath, TaskSettingsCSVFileName); }
        }
        [XmlIgnore]
        public string TaskSettingsReimportCSVFile
        {
            get { return TaskSettingsFolderPath + "\\ItemsToReimport.CSV"; }
        }


        public virtual bool Read()
        {            
            // TaskName can change after construction, so the schedule settings take the current
            // name before loading.
            ScheduleSettings.ScheduleTaskName = _taskName;
            ScheduleSettings.LoadScheduleSettings();
            return true;
        }
        public virtual bool Save()
        {
            bool saved = false;

            try
            {
                // The folder must exist before the schedule XML can be written into it.
                if (!Directory.Exists(TaskSettingsFolderPath))
                {
                    Directory.CreateDirectory(TaskSettingsFolderPath);
                }
                ScheduleSettings.ScheduleTaskName = _taskName;
                ScheduleSettings.SaveScheduleSettings();                
                // ScheduleDetails.XML exists only while scheduling is enabled; disabling it
                // removes the file.
                if (ScheduleSettings.EnableSchedule)
                {
                    XmlFileSerializer<ScheduleTaskSettings>.Save(ScheduleSettings, ScheduleTaskSettingsFile);
                }
                else
                {
                    // A failed delete is logged here, so Save still returns true.
                    try
                    {
                        if (File.Exists(ScheduleTaskSettingsFile))
                        {
                            File.Delete(ScheduleTaskSettingsFile);
                        }
                    }
                    catch (Exception Ex)
                    {
                        Logging.LogManager.GetInstance().WriteToLog("TaskBase", "Save", "Deleting schedule details", Ex.Message);
                    }
                }
                saved = true;
            }
            catch (Exception ex)
            {
                // Any failure while creating the folder or saving the schedule is logged, and Save
                // returns false.
                Logging.LogManager.GetInstance().WriteToLog("TaskBase", "Save", ex.Message);
            }
            return saved;
        }
        /// <summary>
        /// Keeps the task's files in the given folder (a network location) instead of the
        /// per-user application path.
        /// </summary>
        protected void SetNetworkLocation(string networkLocation)
        {
            TaskSettingsPath = networkLocation;
        }
        /// <summary>
        /// Opens a saved task file for reading.
        /// </summary>
        public static Stream GetStreamByPath(string path)
        {
            return new FileStream(path, FileMode.Open, FileAccess.Read);
        }
        /// <summary>
        /// Opens a saved task file; a relative path is read from the network location.
        /// </summary>
        public static Stream GetStreamByPath(string path, string networkLocation)
        {
            // Path.Combine ignores networkLocation when path is already rooted.
            return GetStreamByPath(Path.Combine(networkLocation, path));
        }
        public static string DetailsFilePathForTask(string _taskName)
        {
            return Path.Combine(CredentialNameSplitter.UserApplicationPath, _taskName) + "\\Details.XML";
        }
        public static string DetailsFilePathForFolder(string _taskName , string _settings_path)
        {
            // This follows the same rule as TaskSettingsFolderPath, but as a static method for
            // callers that have no instance.
            if (CredentialNameSplitter.UserApplicationPath != _settings_path)
                return Path.Combine(_settings_path, "Details.XML");
            else
                return DetailsFilePathForTask( _taskName);
        }
        #endregion
    }
}
