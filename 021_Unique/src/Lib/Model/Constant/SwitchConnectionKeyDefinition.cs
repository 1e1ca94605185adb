using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchConnectionKeyDefinition table.
    /// </summary>
    public static class SwitchConnectionKeyDefinition
    {
      /// <summary>
      /// The name of the SwitchConnectionKeyDefinition table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "Switch Connection Key";

      /// <summary>
      /// An array of field names for the SwitchConnectionKeyDefinition table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.Connection_Key,
            Field.Description,
         };

      /// <summary>
      /// Contains all the field names for the SwitchConnectionKeyDefinition table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SwitchConnectionKeyDefinition table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The Connection_Key field of the SwitchConnectionKeyDefinition table.
         /// </summary>
         public const String Connection_Key = "Connection_Key";

         /// <summary>
         /// The Description field of the SwitchConnectionKeyDefinition table.
         /// </summary>
         public const String Description = "Description";
      }
   }
}
