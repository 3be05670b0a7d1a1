/*
 * Runs one list update from a task file and reduces its outcome to a status record. The
 * constructor checks the file path, reads the task settings, and builds the engine from the site,
 * the list URL and the credentials in the options. It then runs the engine and wraps the filled
 * Update_List_Types in an UpdateList kept in Result. Dispose afterwards releases the engine's
 * target list.
 */
namespace Pelvera.Office.SharePoint.ListManager.Updating.Services
{
    using System;
    using System.IO;
    using System.Net;
    using App.Core;
    using Pelvera.SPListM.Updating;
    using Pelvera.SPListM.Updating.Model;

    /// <summary>
    /// The outcome of a list update as UpdateList reads it. DestinationURL and ErrorStatus carry the
    /// status code (ErrorStatus.ErrorStatusValues).
    /// </summary>
    public static class ForwardMessages
    {
        public struct Update_List_Types
        {
            public string FileName;
            public string DestinationURL;
            public bool ThereIsAnyException;
            public string ErrorStatus;
            public bool CreatedOrOverwittenCompletely;
        }
    }

    /// <summary>
    /// Updates one list from a task file (UpdateListService): the task's settings read from the
    /// file, the list and credentials from the options (the saved profile when SaveCredential is
    /// set), run by the engine. The constructor does the update; Result is its outcome.
    /// </summary>
    public class ListUpdater : IDisposable
    {
        private j8osm engine;

        public UpdateList Result;

        public ListUpdater(string fileName, SiteDetails options)
        {
            // The status starts as NoError and the complete flag as true, so a failed file check
            // changes only the status and leaves the flag true.
            ForwardMessages.Update_List_Types info = new ForwardMessages.Update_List_Types();
            info.FileName = fileName;
            info.ErrorStatus = ErrorStatus.ErrorStatusValues.NoError;
            info.CreatedOrOverwittenCompletely = true;
            try
            {
                // The checks run in order and stop at the first failure: an empty path, then a
                // missing file, then a zero-length file. Only a file that passes all three is
                // read.
                if (string.IsNullOrEmpty(fileName))
                {
                    info.ErrorStatus = ErrorStatus.ErrorStatusValues.XMLFilePathEmpty;
                }
                else if (!File.Exists(fileName))
                {
                    info.ErrorStatus = ErrorStatus.ErrorStatusValues.XMLFileNotFound;
                }
                else if (new FileInfo(fileName).Length == 0)
                {
                    info.ErrorStatus = ErrorStatus.ErrorStatusValues.XMLFileEmpty;
                }
                else
                {
                    TaskSettings settings;
                    try
                    {
                        settings = TaskSettings.ReadTaskSettings(string.Empty, fileName);
                    }
                    catch (InvalidOperationException)
                    {
                        settings = null;
                        info.ErrorStatus = ErrorStatus.ErrorStatusValues.InvalidXMLFormat;
                    }
                    if (settings != null)
                    {
                        settings.DestinationSite = options;
                        // With SaveCredential set, the saved profile named by UserContextName
                        // supplies the credential; otherwise the process's default credentials are
                        // used.
                        ICredentials credentials = options.SaveCredential ? ProfileManager.GetNetworkCredential(options.UserContextName) : CredentialCache.DefaultCredentials;
                        engine = new j8osm(options.URL, options.TargetLibraryUrl, credentials);
                        engine.Run(settings, settings.TaskType);
                        // A null target list is checked first, so a run that found no list reports
                        // InvalidSPList rather than OperationAborted.
                        if (engine.targetList == null)
                        {
                            info.ErrorStatus = ErrorStatus.ErrorStatusValues.InvalidSPList;
                        }
                        else if (!engine.completed)
                        {
                            info.ErrorStatus = ErrorStatus.ErrorStatusValues.OperationAborted;
                        }
                        // Items that failed leave the list updated only in part.
                        info.CreatedOrOverwittenCompletely = engine.du;
                    }
                }
            }
            catch (Exception exception)
            {
                // An exception sets only this flag, so callers must read it together with the
                // status, which may still be NoError.
                info.ThereIsAnyException = true;
                Logging.LogManager.GetInstance().WriteToLog(GetType().FullName, "ListUpdater", fileName, exception.Message);
            }
            // With no error, DestinationURL holds the SPList value; otherwise it repeats the error
            // status.
            info.DestinationURL = info.ErrorStatus == ErrorStatus.ErrorStatusValues.NoError ? ErrorStatus.ErrorStatusValues.SPList : info.ErrorStatus;
            Result = new UpdateList(info);
        }

        public bool Succeeded
        {
            get { return Result.Result; }
        }

        public void Dispose()
        {
            // engine stays null when a file check or the settings read failed, so there is nothing
            // to release. Only the target list is disposed.
            if (engine != null && engine.targetList != null)
            {
                engine.targetList.Dispose();
            }
            // Clearing the field makes a second call to Dispose do nothing.
            engine = null;
        }
    }
}
