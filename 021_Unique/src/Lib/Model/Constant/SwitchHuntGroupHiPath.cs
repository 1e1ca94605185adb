using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchHuntGroupHiPath table.
    /// </summary>
    public static class SwitchHuntGroupHiPath
    {
      /// <summary>
      /// The name of the SwitchHuntGroupHiPath table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchHuntGroupHiPath";

      /// <summary>
      /// An array of field names for the SwitchHuntGroupHiPath table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.SwitchGUID,
            Field.Hunt_Group_Name,
         };

      /// <summary>
      /// Contains all the field names for the SwitchHuntGroupHiPath table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SwitchHuntGroupHiPath table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The SwitchGUID field of the SwitchHuntGroupHiPath table.
         /// </summary>
         public const String SwitchGUID = "SwitchGUID";

         /// <summary>
         /// The Hunt_Group_Name field of the SwitchHuntGroupHiPath table.
         /// </summary>
         public const String Hunt_Group_Name = "Hunt_Group_Name";
      }
   }
}
