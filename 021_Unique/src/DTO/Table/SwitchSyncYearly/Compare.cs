namespace Unique.DTO.Table.SwitchSyncYearly
{
   /// <summary>
   /// Provides object comparison utilities for SwitchSyncYearly object model.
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
         // Neither argument is checked for null, so passing null for either throws
         // NullReferenceException here. GUID is compared first, so records with different keys
         // return false without reading the other fields.
         if (first.GUID != second.GUID)
            return false;

         if (first.RequestMainGUID != second.RequestMainGUID)
            return false;

         if (first.YearOption != second.YearOption)
            return false;

         // Nullable fields use lifted comparison: two nulls match, while null never matches a
         // value, including 0.
         if (first.MonthOfEveryOption != second.MonthOfEveryOption)
            return false;

         if (first.DayOfTheMonth != second.DayOfTheMonth)
            return false;

         if (first.Nth != second.Nth)
            return false;

         if (first.DayOfTheWeek != second.DayOfTheWeek)
            return false;

         if (first.MonthOfNthWeekDayOption != second.MonthOfNthWeekDayOption)
            return false;
         
        return true;
      }
   }
}
