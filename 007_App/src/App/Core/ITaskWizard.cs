using Pelvera.SPListM;
using System.Windows.Forms;

namespace App.Core
{
    /// <summary>
    /// Holds methods and properties to create new task
    /// </summary>
    public interface ITaskWizard
    {
        string TaskName { get; set; }
        string ApplicationPath { get; set; }
        /// <summary>
        /// Provides task type assignment and task type retrieval.
        /// </summary>
        string TaskType { get; set; }
        /// <summary>
        /// Launches task management wizard
        /// </summary>
        /// <returns>Returns true, if is the wizard closed with successful validation of entries</returns>
        DialogResult ShowWizard();
    }
}
