/*
 * Runs one list update for a file and site details, logs the outcome and returns the updater's
 * Succeeded flag, which is read straight after construction.
 */
using System;
using Pelvera.Office.SharePoint.ListManager;
using Pelvera.Office.SharePoint.ListManager.Updating;
using Pelvera.Office.SharePoint.ListManager.Updating.Services;

namespace Pelvera.SPListM.Updating.Services
{
    public static class UpdateListService
    {

        public static bool Update_List(string fileName, Model.SiteDetails options)
        {
            // Stays null if the constructor throws, so the finally block skips disposal.
            ListUpdater updater = null;
            bool Result = false;

            try
            {
                updater = new ListUpdater(fileName, options);
                
                Result = updater.Succeeded;

                Logging.LogManager.GetInstance().WriteToLog
                    (ErrorStatus.Values.ServiceLogMessageTitle,
                    ErrorStatus.Values.EmptySpaceMessage, fileName,
                    string.Concat(ErrorStatus.Values.ResultMessagePrefix, Result));
            }
            catch (ApplicationException ex)
            {
                // This handler comes before the general one, so an ApplicationException reaches
                // the caller without being logged.
                Result = false;
                throw ex;
            }
            catch (Exception ex)
            {
                // Any other exception is logged by its message and ends as a false return instead
                // of propagating.
                Result = false;
                Logging.LogManager.GetInstance().WriteToLog
                    (ErrorStatus.Values.ServiceLogErrorTitle,
                    ErrorStatus.Values.EmptySpaceMessage, ex.Message);
            }
            finally
            {
                // Runs on success, on a logged failure and on a rethrow alike.
                if (updater != null)
                {
                    updater.Dispose();
                    updater = null;
                }
            }

            return Result;
        }
    }
}
