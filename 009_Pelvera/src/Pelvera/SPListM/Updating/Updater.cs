/*
 * Runs one updater task. RunTask creates the logs folder and loads the task settings. For
 * scheduled runs it takes a saved credential, copies the task and preset files into the logs
 * folder, runs the update, and maps its outcome onto a RunTaskResult before saving statistics.
 * CancelTask works through the abort flag and engine fields that the running update also uses.
 * getDisplayName builds a user name from the supplied credentials or falls back to the current
 * process user.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Net;
using System.Reflection;
using System.Web;
using System.Web.Services.Protocols;
using App.Core;
using Logging;
using Pelvera.Office.SharePoint.Remoting;
using Pelvera.SPListM.Updating.Model;
using Pelvera.SPListM.Updating.SPListMListManagement;

namespace Pelvera.SPListM.Updating
{
    public partial class Updater : ITaskRunner
    {
        /// <summary>
        /// Entry point for scheduled and manual runs. It maps the updater's result onto
        /// RunTaskResult. Any exception leaves the default Incomplete. Results other than the
        /// four mapped ones keep that default as well.
        /// </summary>
        public RunTaskResult RunTask(string taskName, ref bool isScheduledRun)
        {
            var result = RunTaskResult.Incomplete;
            try
            {
                TaskRunnerEventSource.RaiseActivityLoggedWithFullDetails(Message.TASK_BEGINS, "", "", 0, 0);
                // The folder must exist before the copies below, which write into it; logsFolder
                // is joined to file names by plain concatenation, so it is expected to end with a
                // separator.
                if (!Directory.Exists(logsFolder))
                {
                    Directory.CreateDirectory(logsFolder);
                }

                settings = TaskSettings.GetInstance(currentTaskName, inputMode);
                // A saved credential is loaded only for scheduled runs; manual runs keep whatever
                // userCredential already holds.
                if (isScheduledRun && settings.DestinationSite.SaveCredential)
                {
                    userCredential = ProfileManager.GetNetworkCredential(settings.DestinationSite.UserContextName);
                    scheduleUserCredential = userCredential;
                }

                GetContext();
                // File.Copy without the overwrite flag throws if the file is already in the logs
                // folder; that lands in the catch and the result stays Incomplete.
                File.Copy(settings.GetPath(), logsFolder + Message.TASK_FILE);
                // The preset file is optional and is copied only when present.
                if (File.Exists(settings.GetPresetPath()))
                {
                    File.Copy(settings.GetPresetPath(), logsFolder + Message.PRESET_FILE);
                }

                RunUpdater();
                // taskResult is set by RunUpdater, so this mapping must follow that call.
                LogManager.GetInstance().WriteToLog(Message.TASK_SOURCE, Message.TASK_RESULT, taskResult.ToString());
                if (taskResult == UpdateResult.Complete)
                {
                    result = RunTaskResult.Completed;
                }
                else if (taskResult == UpdateResult.CouldntContinue || taskResult == UpdateResult.NotStarted)
                {
                    result = RunTaskResult.Incomplete;
                }
                else if (taskResult == UpdateResult.InCompleteByEvalLimit)
                {
                    result = RunTaskResult.ByEvalLimit;
                }
                else if (taskResult == UpdateResult.InCompleteByCancellation)
                {
                    result = RunTaskResult.ByCancellation;
                }

                // Completion is forced to 100 only on the path without an exception; an exception
                // skips SaveStatistics.
                overallProcessingCompletion = 100;
                SaveStatistics();
            }
            catch (Exception ex)
            {
                // The task name and exception message are logged; the result logged below is then
                // the default Incomplete.
                LogManager.GetInstance().WriteToLog(Message.TASK_SOURCE, Message.TASK_RESULT,
                    new object[] { currentTaskName, ex.Message });
            }

            LogManager.GetInstance().WriteToLog(Message.TASK_SOURCE, Message.TASK_RESULT, result.ToString());
            return result;
        }

        /// <summary>
        /// Sets the abort flag and stops the engine: its loop, and the request in flight, end at its
        /// next check. True once done (a run not yet started does not start); errors are only logged.
        /// </summary>
        public bool CancelTask()
        {
            try
            {
                isTaskAborted = true;
                // The engine may not exist yet, in which case only the flag is set.
                if (engine != null)
                {
                    engine.Cancel();
                }
                return true;
            }
            catch (Exception e)
            {
                LogManager.GetInstance().WriteToLog(GetType().ToString(), MethodBase.GetCurrentMethod().Name, e.Message);
            }

            return false;
        }

        /// <summary>
        /// Precedence: a domain and a user name give domain, separator and user, so Domain "CORP"
        /// with UserName "jdoe" yields "CORP" followed by BACK_SLASH and "jdoe". Otherwise a
        /// non-empty user name is returned as is, and with no usable name the current process user
        /// is kept.
        /// </summary>
        private string getDisplayName(ICredentials iCredentials)
        {
            var result = Environment.UserDomainName + Message.BACK_SLASH + Environment.UserName;
            try
            {
                if (iCredentials != null)
                {
                    // Credentials that are not a NetworkCredential make this cast throw; the catch
                    // logs it and the fallback name is returned.
                    var networkCredential = (NetworkCredential)iCredentials;
                    if (!string.IsNullOrEmpty(networkCredential.Domain) &&
                        !string.IsNullOrEmpty(networkCredential.UserName))
                    {
                        result = networkCredential.Domain + Message.BACK_SLASH + networkCredential.UserName;
                    }
                    else if (!string.IsNullOrEmpty(networkCredential.UserName) &&
                             networkCredential.UserName.Contains(Message.AT_THE_RATE))
                    {
                        result = networkCredential.UserName;
                    }
                    else if (!string.IsNullOrEmpty(networkCredential.UserName))
                    {
                        result = networkCredential.UserName;
                    }
                }
            }
            catch (Exception ex)
            {
                LogManager.GetInstance().WriteToLog(Message.UPDATER_SOURCE, Message.DISPLAY_NAME, ex.Message);
            }

            return result;
        }
    }
}
