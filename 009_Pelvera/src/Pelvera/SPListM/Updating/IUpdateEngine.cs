using Pelvera.SPListM.Updating.Model;

namespace Pelvera.SPListM.Updating
{
    /// <summary>
    /// The engine as its host drives it: update the list with a task, and stop a run.
    /// </summary>
    public interface IUpdateEngine
    {
        void Run(TaskSettings settings, string inputMode);
        void Cancel();
    }
}
