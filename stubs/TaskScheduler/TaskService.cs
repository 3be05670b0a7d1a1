// Stand-in for the Windows Task Scheduler service and its COM entry point. The project reaches
// it as ScheduleTaskSettings does (this class) and, from Visual Basic, by
// CreateObject("TaskScheduler.TaskService"). Each scheduled task is an XML file in
// <local application data>/TaskScheduler/Tasks. It keeps tasks but never starts them: a task
// counts as running while a process runs its program with its parameters.
using System;
using System.IO;
using System.Runtime.InteropServices;
using System.Xml.Serialization;

namespace TaskScheduler
{
    [ProgId("TaskScheduler.TaskService")]
    public class TaskService
    {
        private string targetComputer = Environment.MachineName;

        /// <summary>
        /// The computer whose scheduler is used; only this machine's is here.
        /// </summary>
        public string SetTargetComputer
        {
            set { targetComputer = value; }
        }

        public static string TasksFolder
        {
            get { return Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "TaskScheduler"), "Tasks"); }
        }

        public bool Exists(string taskName)
        {
            return File.Exists(TaskFile(taskName));
        }

        public ScheduledTask NewTask(string taskName)
        {
            ScheduledTask task = new ScheduledTask();
            task.Name = taskName;
            return task;
        }

        public ScheduledTask GetTask(string taskName)
        {
            if (!Exists(taskName))
                throw new FileNotFoundException("The scheduled task does not exist on " + targetComputer + ".", taskName);
            using (FileStream stream = File.OpenRead(TaskFile(taskName)))
                return (ScheduledTask)new XmlSerializer(typeof(ScheduledTask)).Deserialize(stream);
        }

        public void DeleteTask(string taskName)
        {
            File.Delete(TaskFile(taskName));
        }

        internal static string TaskFile(string taskName)
        {
            return Path.Combine(TasksFolder, taskName + ".job");
        }
    }
}
