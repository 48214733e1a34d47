namespace Elledex.Core.Configuration
{
    public partial class Config
    {
        /// <summary>Whether the due-date editors check the dates: when any kind of day is blocked for due dates.</summary>
        public bool IsDateEditDueDateControllerActive =>
            ActivityDueDateBlockSaturdays || ActivityDueDateBlockSundays || ActivityDueDateBlockSickDays || ActivityDueDateBlockHolidays
            || ActivityDueDateBlockPublicHolidays || ActivityDueDateBlockDaysOfAbsence || ActivityDueDateBlockFullyBookedDays;
    }
}
