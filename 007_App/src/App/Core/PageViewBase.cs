/*
 * A partial base for page views that holds shared state: a list of IPageView pages, name, file,
 * log folder, and active and read-only flags. Initialize, Load and Serialize are virtual and do
 * nothing here. CancelLoad only records the cancellation in LoadCancelled, for subclasses to
 * check.
 */
using System;
using System.Windows.Forms;
using System.Collections.Generic;
using ActivityViews;

namespace App.Core
{
    public partial class PageView : ITaskActivityViewer, IPageViewSerializer
    {
        #region Declarations	

        /// <summary>
        /// ViewList gets and sets this same list reference; no copy is made.
        /// </summary>
        protected List<IPageView> Views;

        protected bool LoadCancelled = false;

        #endregion

        #region Public Members
        private string viewName;
        public string ViewName
        {
            get { return viewName; }
            set { viewName = value; }
        }

        private string fileName;
        public string FileName
        {
            get { return fileName; }
            set { fileName = value; }
        }

        private string logFolder;
        public string LogFolder
        {
            get { return logFolder; }
            set { logFolder = value; }
        }

        public List<IPageView> ViewList
        {
            get { return Views; }
            set { Views = value; }
        }
        public virtual void Initialize(string pageViewName)
        {
        }

        public virtual void Load(string pageViewName)
        {
        }

        public virtual bool CancelLoad(string pageViewName)
        {
            // Returns false in every case, after setting the flag.
            LoadCancelled = true;

            return false;
        }

        public void OpenLogFolder()
        {
            try
            {
                // Process.Start on a folder path opens it in the shell. A null or missing path
                // raises an exception, which is shown in a warning box instead of being thrown.
                System.Diagnostics.Process.Start(LogFolder);

            }
            catch (Exception exc)
            {
                System.Windows.Forms.MessageBox.Show("Unable to open the log folder " + LogFolder + "\n\n" + exc.Message, "Open Log Folder", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
            }
        }
        private bool isActive = false;
        public bool IsActive
        {
            get { return isActive; }
            set { isActive = value; }
        }

        private bool isReadOnly = false;
        public bool IsReadOnly
        {
            get { return isReadOnly; }
            set { isReadOnly = value; }
        }



        #endregion

        #region Private Methods

        public void SetLogger(Logging.Logger logger)
        {
            // Replaces the logger held in traceLogger.
            traceLogger = logger;
        }

        #endregion

        #region Miscellaneous Methods

        public virtual void Serialize(string pageViewName, string fileName)
        {
        }

        #endregion

    }
}
