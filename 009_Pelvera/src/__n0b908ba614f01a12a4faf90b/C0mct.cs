using Pelvera.SPListM.Updating.Model;

namespace __n0b908ba614f01a12a4faf90b
{
    /// <summary>
    /// The engine as its host drives it: update the list with a task, and stop a run.
    /// </summary>
    public interface C0mct
    {
        void Run(TaskSettings settings, string inputMode);
        void Cancel();
    }

    /// <summary>
    /// Created by the engine's constructor (C2TRfZ); nothing in the engine reads it.
    /// </summary>
    public class mjAlQ
    {
    }
}
