using System.Collections.Generic;

namespace App.Core
{
    /// <summary>
    /// Holds task activity persistance
    /// </summary>
    public interface ITaskActivityViewer
    {
        #region Properties
        /// <summary>
        /// Gets or sets the name of the task, whose activity being viewed
        /// </summary>
        string TaskName { get; set; }
        /// <summary>
        /// Gets or sets the type of the task, whose activity being viewed
        /// </summary>
        string TaskType { get; set; }
        /// <summary>
        /// Gets or sets the path of the log file
        /// </summary>
        string ActivityLogPath { get; set; }
        /// <summary>
        /// Gets or sets the task activity pages
        /// </summary>
        List<ActivityViews.IPageView> TaskActivityPages { get; set; }
        #endregion
        #region Methods
        void Initialize(string pageViewName);
        void Load(string pageViewName);
        bool CancelLoad(string pageViewName);
        #endregion
    }
}
