/*
 * Serves as the event source for a task run: code doing the work calls the Raise methods, each
 * building its event arguments and firing one event synchronously on the calling thread. The four
 * activity methods differ only in which ImportEventArgs constructor they use. Each event needs at
 * least one subscriber before its Raise method is called, since Invoke is made directly on the
 * delegate and a null delegate throws NullReferenceException.
 */
using Pelvera.SPListM;
using Pelvera.Office.Application.WindowsManagement;
using System.Security;

namespace App.Core
{
    /// <summary>
    /// Raises task runner events
    /// </summary>
    public class TaskRunner
    {
        #region Events
        /// <summary>
        /// New log entry event occured
        /// </summary>
        public event TaskActivityEventHandler TaskActivityLogged;
        /// <summary>
        /// Cancel permission changed
        /// </summary>
        public event CancelPermissionHandler CancelPermissionChanged;
        /// <summary>
        /// Marquee mode is enough or not
        /// </summary>
        public event MarqueeChangedHandler MarqueeChanged;
        /// <summary>
        /// Task run ended event occured
        /// </summary>
        public event TaskStatusEventHandler TaskStatusChanged;
        #endregion

        #region Methods

        public void RaiseActivityLogged(string errorLevel, string remarks)
        {
            TaskActivityLogged.Invoke(this, new ImportEventArgs(errorLevel, remarks));
        }

        /// <summary>
        /// Adds a result image index to the basic entry; the two later variants add request
        /// information and a server response code, without and with the index.
        /// </summary>
        public void RaiseActivityLoggedWithCount(string errorLevel, string remarks, int resultImageIndex)
        {
            TaskActivityLogged.Invoke(this, new ImportEventArgs(errorLevel, remarks, resultImageIndex));
        }

        public void RaiseActivityLoggedWithDetails(string errorLevel, string remarks, string requestInformation, int serverResponseCode)
        {
            TaskActivityLogged.Invoke(this, new ImportEventArgs(errorLevel, remarks, requestInformation, serverResponseCode));
        }

        public void RaiseActivityLoggedWithFullDetails(string errorLevel, string remarks, string requestInformation, int serverResponseCode, int resultImageIndex)
        {
            TaskActivityLogged.Invoke(this, new ImportEventArgs(errorLevel, remarks, requestInformation, serverResponseCode, resultImageIndex));
        }

        public void RaiseCancelPermissionChanged(bool canAllowCancel)
        {
            CancelPermissionChanged.Invoke(this, canAllowCancel);
        }

        public void RaiseMarqueeChanged(bool marqueeMode)
        {
            MarqueeChanged.Invoke(this, marqueeMode);
        }

        /// <summary>
        /// Both counts travel as strings inside a FileSource, built with the total first and the
        /// processed count second.
        /// </summary>
        public void RaiseTaskStatusChanged(string totalRecords, string recordsProcessed)
        {
            TaskStatusChanged.Invoke(this, new FileSource(totalRecords, recordsProcessed));
        }

        #endregion

    }
}
