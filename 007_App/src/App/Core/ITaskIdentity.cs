namespace App.Core
{
    /// <summary>
    /// Holds task's essentials
    /// </summary>
    public interface ITaskIdentity
    {
        string TaskName { get; }
        string TaskType { get; }
    }
}
