/*
 * Compares two ServiceManagerConfiguration records by value, one property at a time.
 */
namespace Unique.DTO.Table.ServiceManagerConfiguration
{
    
    /// <summary>
    /// Table : ServiceManagerConfiguration
    /// Primary Key  :  [ GUID ]
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Checks twelve properties in a fixed order, GUID first, and returns false at the first
        /// one that differs; it returns true only when all twelve agree. Schedule settings such as
        /// StartTime, WeeklyStartDay and MonthlyStartDay count just like identity fields, so a
        /// schedule change alone makes two records unequal. A null argument throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.ServiceActionName != second.ServiceActionName)
                return false;
            if (first.StartupType != second.StartupType)
                return false;
            if (first.StartWaitTimeSec != second.StartWaitTimeSec)
                return false;
            if (first.CyclePeriodSec != second.CyclePeriodSec)
                return false;
            if (first.StartTime != second.StartTime)
                return false;
            if (first.StartTimeHourlyVariance != second.StartTimeHourlyVariance)
                return false;
            if (first.WeeklyStartDay != second.WeeklyStartDay)
                return false;
            if (first.MonthlyStartDay != second.MonthlyStartDay)
                return false;
            if (first.NotificationLevel != second.NotificationLevel)
                return false;
            if (first.Disabled != second.Disabled)
                return false;
            if (first.EventTypeGUID != second.EventTypeGUID)
                return false;
            return true;
        }
    }
}
