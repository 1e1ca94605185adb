namespace Unique.DTO.Table.SwitchSyncWeekly
{
   /// <summary>
   /// Provides object comparison utilities for SwitchSyncWeekly object model.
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
         // There is no null check, so a null argument throws NullReferenceException. Fields are
         // compared in column order, and the first difference returns false.
         if (first.GUID != second.GUID)
            return false;

         if (first.RequestMainGUID != second.RequestMainGUID)
            return false;

         if (first.NumberOfWeeks != second.NumberOfWeeks)
            return false;

         // Each day flag is compared on its own, so two records selecting the same number of days
         // but different days do not match.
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
         
        return true;
      }
   }
}
