/*
 * A task's name, type and settings path, plus a read-only list of name-value properties alongside
 * a LoadProperties call.
 */
using System.Collections.Generic;

namespace App.Core
{
    /// <summary>
    /// Holds task's properties
    /// </summary>
    public interface ITaskDefinition
    {
        string TaskName { get; set; }
        string TaskType { get; set; }
        string TaskSettingsPath { get; set; }
        System.Collections.Generic.List<TaskProperty> TaskPropertyList { get; }
        #region Methods
        void LoadProperties();
        #endregion
    }
}
