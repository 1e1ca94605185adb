namespace Unique.DTO.Table.SwitchSyncScriptArgs
{
   /// <summary>
   /// Provides object comparison utilities for SwitchSyncScriptArgs object model.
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
         if (first.GUID != second.GUID)
            return false;

         if (first.SwitchSyncProjectGUID != second.SwitchSyncProjectGUID)
            return false;

         // String != compares by value, ordinal and case-sensitive, so "Port" and "port" differ.
         // Two null strings count as equal.
         if (first.ScriptParameterName != second.ScriptParameterName)
            return false;

         if (first.DefaultValue != second.DefaultValue)
            return false;
         
        return true;
      }
   }
}
