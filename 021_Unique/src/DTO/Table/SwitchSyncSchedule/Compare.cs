namespace Unique.DTO.Table.SwitchSyncSchedule
{
   /// <summary>
   /// Provides object comparison utilities for SwitchSyncSchedule object model.
   /// </summary>
   public class Compare
   {
      /// <summary>
      /// Determines whether a source object is matched to a target object.
      /// </summary>
      /// <param name="first">The first instance.</param>
      /// <param name="second">The second instance.</param>
      /// <returns>
      /// A value indicating whether two source object are matched.
      /// </returns>
      public static bool IsMatch(DTOBasic first, DTOBasic second)
      {
         // Null arguments are not checked and throw NullReferenceException. The first differing
         // field returns false, so the remaining fields are not read.
         if (first.GUID != second.GUID)
            return false;

         if (first.SwitchGUID != second.SwitchGUID)
            return false;

         if (first.SwitchType != second.SwitchType)
            return false;

         if (first.SyncType != second.SyncType)
            return false;

         // DateTime != compares ticks only, so equal times with different Kind, such as Utc and
         // Local, still match.
         if (first.StartDateTime != second.StartDateTime)
            return false;

         // Lifted comparison applies here: two null NextDateTime values match, while null and any
         // date do not.
         if (first.NextDateTime != second.NextDateTime)
            return false;

         if (first.RecurrenceInterval != second.RecurrenceInterval)
            return false;

         if (first.DailyInterval != second.DailyInterval)
            return false;

         if (first.DailyWeeklyMonthlyCount != second.DailyWeeklyMonthlyCount)
            return false;

         if (first.Sunday != second.Sunday)
            return false;

         if (first.Monday != second.Monday)
            return false;

         if (first.Tuesday != second.Tuesday)
            return false;

         if (first.Wednesday != second.Wednesday)
            return false;

         if (first.Thursday != second.Thursday)
            return false;

         if (first.Friday != second.Friday)
            return false;

         if (first.Saturday != second.Saturday)
            return false;

         if (first.MonthInterval != second.MonthInterval)
            return false;

         if (first.MonthDayNumber != second.MonthDayNumber)
            return false;

         if (first.MonthTheWeekOrder != second.MonthTheWeekOrder)
            return false;

         if (first.MonthTheWeekDayType != second.MonthTheWeekDayType)
            return false;
         
        return true;
      }
   }
}
