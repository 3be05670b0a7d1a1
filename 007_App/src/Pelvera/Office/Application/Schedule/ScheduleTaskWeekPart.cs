namespace Pelvera.Office.Application.Schedule
{
    /// <summary>
    /// The week of the month of a MonthlyDow schedule.
    /// </summary>
    public enum ScheduleTaskWeekPart
    {
        First = 0,
        Second = 1,
        Third = 2,
        Fourth = 3,
        Last = 4,
    }
}
