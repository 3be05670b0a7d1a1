/*
 * Carries the task name, task type and activity log path of a viewed task as plain get/set
 * properties, and passes the page list through to Views.
 */
using System.Collections.Generic;
using ActivityViews;

namespace App.Core
{
    public partial class PageView
    {
        #region Declarations

        protected Logging.Logger traceLogger;

        #endregion

        #region ITaskActivityViewer Members

        private string taskName;
        public string TaskName
        {
            get { return taskName; }
            set { taskName = value; }
        }

        private string taskType;
        public string TaskType
        {
            get { return taskType; }
            set { taskType = value; }
        }

        private string activityLogPath;
        public string ActivityLogPath
        {
            get { return activityLogPath; }
            set { activityLogPath = value; }
        }

        /// <summary>
        /// Hands out the Views list itself, not a copy; setting this replaces Views, so both names
        /// always refer to the same list.
        /// </summary>
        public List<IPageView> TaskActivityPages
        {
            get { return Views; }
            set { Views = value; }
        }

        #endregion
    }
}
