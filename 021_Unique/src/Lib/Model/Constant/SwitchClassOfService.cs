using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchClassOfService table.
    /// </summary>
    public static class SwitchClassOfService
    {
      /// <summary>
      /// The name of the SwitchClassOfService table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchClassOfService";

      /// <summary>
      /// An array of field names for the SwitchClassOfService table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.SwitchGUID,
            Field.Class_Of_Service,
            Field.Description,
            Field.NameGuid,
         };

      /// <summary>
      /// Contains all the field names for the SwitchClassOfService table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SwitchClassOfService table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The SwitchGUID field of the SwitchClassOfService table.
         /// </summary>
         public const String SwitchGUID = "SwitchGUID";

         /// <summary>
         /// The Class_Of_Service field of the SwitchClassOfService table.
         /// </summary>
         public const String Class_Of_Service = "Class_Of_Service";

         /// <summary>
         /// The Description field of the SwitchClassOfService table.
         /// </summary>
         public const String Description = "Description";

         /// <summary>
         /// The NameGuid field of the SwitchClassOfService table.
         /// </summary>
         public const String NameGuid = "NameGuid";
      }
   }
}
