/*
 * Callback that carries the sender and a FileSource holding a run's record counts.
 */
using System.Windows.Forms;

namespace App.Core
{
    public delegate void TaskStatusEventHandler(object sender, FileSource e);
}
