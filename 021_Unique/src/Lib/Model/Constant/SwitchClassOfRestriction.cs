using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchClassOfRestriction table.
    /// </summary>
    public static class SwitchClassOfRestriction
    {
      /// <summary>
      /// The name of the SwitchClassOfRestriction table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "Switch_Class_Of_Restriction";

      /// <summary>
      /// An array of field names for the SwitchClassOfRestriction table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.SwitchGUID,
            Field.Class_Of_Restriction,
            Field.Description,
            Field.NameGuid,
         };

      /// <summary>
      /// Contains all the field names for the SwitchClassOfRestriction table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SwitchClassOfRestriction table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The SwitchGUID field of the SwitchClassOfRestriction table.
         /// </summary>
         public const String SwitchGUID = "SwitchGUID";

         /// <summary>
         /// The Class_Of_Restriction field of the SwitchClassOfRestriction table.
         /// </summary>
         public const String Class_Of_Restriction = "Class_Of_Restriction";

         /// <summary>
         /// The Description field of the SwitchClassOfRestriction table.
         /// </summary>
         public const String Description = "Description";

         /// <summary>
         /// The NameGuid field of the SwitchClassOfRestriction table.
         /// </summary>
         public const String NameGuid = "NameGuid";
      }
   }
}
