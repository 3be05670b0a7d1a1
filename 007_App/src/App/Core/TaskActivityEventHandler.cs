/*
 * Callback that carries the sender and an ImportEventArgs for one logged activity entry.
 */
namespace App.Core
{
    public delegate void TaskActivityEventHandler(object sender, ImportEventArgs e);
}
