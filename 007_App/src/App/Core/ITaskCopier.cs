/*
 * Copies a named task to a new name with given credentials, reporting success.
 */
namespace App.Core
{
    public interface ITaskCopier
    {
        bool CopyTask(string sourceTaskName, string destinationTaskName, string userName, string password);
    }
}
