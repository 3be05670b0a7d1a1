/*
 * Read-only timing, remarks, user and log path of one task run, plus settable unread and unlock
 * flags; all times come as strings.
 */
using Pelvera.SPListM;
using System.Windows.Forms;

namespace App.Core
{
    /// <summary>
    /// Holds the details of a task's run
    /// </summary>
    public interface ITaskActivityRecord : ITaskIdentity
    {
        string StartTime { get; }
        string EndTime { get; }
        string ElapsedTime { get; }
        string Remarks { get; }
        string SourceDomainUserName { get; }
        string ActivityLogPath { get; }
        bool Unread { get; set; }
        bool Unlock { get; set; }
    }
}
