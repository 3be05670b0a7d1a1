namespace Pelvera.Office.Application.Schedule
{
    /// <summary>
    /// The day of the week of a MonthlyDow schedule.
    /// </summary>
    public enum ScheduleTaskWeekDays
    {
        Sunday = 0,
        Monday = 1,
        Tuesday = 2,
        Wednesday = 3,
        Thursday = 4,
        Friday = 5,
        Saturday = 6,
    }
}
