using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchCardNamesByType table.
    /// </summary>
    public static class SwitchCardNamesByType
    {
      /// <summary>
      /// The name of the SwitchCardNamesByType table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "Switch Cards";

      /// <summary>
      /// An array of field names for the SwitchCardNamesByType table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.Switch_Type,
            Field.Card_Type,
            Field.Card_Name,
         };

      /// <summary>
      /// Contains all the field names for the SwitchCardNamesByType table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SwitchCardNamesByType table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The Switch_Type field of the SwitchCardNamesByType table.
         /// </summary>
         public const String Switch_Type = "Switch_Type";

         /// <summary>
         /// The Card_Type field of the SwitchCardNamesByType table.
         /// </summary>
         public const String Card_Type = "Card_Type";

         /// <summary>
         /// The Card_Name field of the SwitchCardNamesByType table.
         /// </summary>
         public const String Card_Name = "Card_Name";
      }
   }
}
