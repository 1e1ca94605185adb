using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchCard table.
    /// </summary>
    public static class SwitchCard
    {
      /// <summary>
      /// The name of the SwitchCard table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchCard";

      /// <summary>
      /// An array of field names for the SwitchCard table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.SwitchGUID,
            Field.Name,
            Field.Description,
         };

      /// <summary>
      /// Contains all the field names for the SwitchCard table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SwitchCard table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The SwitchGUID field of the SwitchCard table.
         /// </summary>
         public const String SwitchGUID = "SwitchGUID";

         /// <summary>
         /// The Name field of the SwitchCard table.
         /// </summary>
         public const String Name = "Name";

         /// <summary>
         /// The Description field of the SwitchCard table.
         /// </summary>
         public const String Description = "Description";
      }
   }
}
