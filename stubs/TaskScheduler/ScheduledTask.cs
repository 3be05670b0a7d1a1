// Stand-in for a Windows Task Scheduler task (see TaskService.cs). The account password is
// not kept: this stand-in runs nothing under another account.
using System;
using System.IO;
using System.Xml.Serialization;

namespace TaskScheduler
{
    public class ScheduledTask
    {
        public string Name;
        public string ApplicationName;
        public string Parameters;
        public string Comment;
        public string UserName;

        public void SetAccountInformation(string userName, string password)
        {
            UserName = userName;
        }

        /// <summary>
        /// True while a process runs this task's program with its parameters.
        /// </summary>
        [XmlIgnore]
        public bool IsRunning
        {
            get
            {
                string program = Path.GetFileName(ApplicationName ?? "");
                string arguments = (Parameters ?? "").Replace("\"", "");
                foreach (string process in Directory.GetDirectories("/proc"))
                {
                    string commandLine;
                    try { commandLine = File.ReadAllText(Path.Combine(process, "cmdline")).Replace('\0', ' '); }
                    catch (Exception) { continue; }
                    if (commandLine.Contains(program) && commandLine.Contains(arguments))
                        return true;
                }
                return false;
            }
        }

        public void Save()
        {
            Directory.CreateDirectory(TaskService.TasksFolder);
            using (FileStream stream = File.Create(TaskService.TaskFile(Name)))
                new XmlSerializer(typeof(ScheduledTask)).Serialize(stream, this);
        }
    }
}
