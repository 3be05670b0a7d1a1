using Pelvera.SPListM;

namespace App.Core
{
    /// <summary>
    /// Provides members to run task(s) and to recieve the status of the task's run
    /// </summary>
    public interface ITaskRunner
    {
        TaskRunner TaskRunnerEventSource { get; }

        /// <summary>
        /// Creates activity log with the specified path
        /// </summary>
        /// <returns>Returns true, if create activity log is successful</returns>
        bool CreateTaskActivityPersistance(string activityLogPath);

        /// <summary>
        /// Executes task
        /// </summary>
        /// <returns>Returns the task execution result, success or failure</returns>
        RunTaskResult RunTask(string taskName, ref bool isScheduleRun);

        /// <summary>
        /// Close the activity log
        /// </summary>
        /// <returns></returns>
        bool CloseTaskActivityPersistance();

        /// <summary>
        /// Cancels the running task
        /// </summary>
        /// <returns>Returns true, if cancellation is successful</returns>
        bool CancelTask();
    }
}
