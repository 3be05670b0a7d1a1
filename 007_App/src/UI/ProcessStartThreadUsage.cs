namespace Pelvera.Office.Application.UI
{
    /// <summary>
    /// The thread a busy indicator (005 Wizard.BusyIndicator) is asked to run its action on.
    /// Every value runs it on a background thread of its own while the wait form is shown.
    /// </summary>
    public enum ProcessStartThreadUsage
    {
        NewThread = 0,
        PrefMachineLevel = 1,
        WorkWhileProcess = 2
    }
}
