/*
 * How a task run ended; zero, the default value, is Completed.
 */
namespace Pelvera.SPListM
{
    public enum RunTaskResult
    {
        Completed = 0,
        Incomplete = 1,
        ByEvalLimit = 2,
        ByCancellation = 3,
    }
}
