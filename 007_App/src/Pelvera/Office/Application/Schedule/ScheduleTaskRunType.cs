namespace Pelvera.Office.Application.Schedule
{
    /// <summary>
    /// When a scheduled task runs. The order is the schedule page's run type list, where
    /// Monthly and MonthlyDow share one entry.
    /// </summary>
    public enum ScheduleTaskRunType
    {
        Daily = 0,
        Weekly = 1,
        Monthly = 2,
        MonthlyDow = 3,
        OnceOnly = 4,
        AtLogOn = 5,
        AtComputerStartup = 6,
        OnIdle = 7,
    }
}
