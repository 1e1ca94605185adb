namespace Unique.DTO.Table.SwitchSyncRequestAssoc
{
   /// <summary>
   /// Provides object comparison utilities for SwitchSyncRequestAssoc object model.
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
         // There is no null check. All three Guids must be equal, so two links joining the same
         // request and change but with different keys do not match.
         if (first.GUID != second.GUID)
            return false;

         if (first.SwitchSyncRequestGUID != second.SwitchSyncRequestGUID)
            return false;

         if (first.SystemDataChangeGUID != second.SystemDataChangeGUID)
            return false;
         
        return true;
      }
   }
}
