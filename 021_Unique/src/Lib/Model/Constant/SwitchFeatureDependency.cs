using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchFeatureDependency table.
    /// </summary>
    public static class SwitchFeatureDependency
    {
      /// <summary>
      /// The name of the SwitchFeatureDependency table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchFeatureDependency";

      /// <summary>
      /// An array of field names for the SwitchFeatureDependency table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.CodeGuid,
            Field.RequiredCodeGuid,
            Field.Switch_Type,
         };

      /// <summary>
      /// Contains all the field names for the SwitchFeatureDependency table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The CodeGuid field of the SwitchFeatureDependency table.
         /// </summary>
         public const String CodeGuid = "CodeGuid";

         /// <summary>
         /// The RequiredCodeGuid field of the SwitchFeatureDependency table.
         /// </summary>
         public const String RequiredCodeGuid = "RequiredCodeGuid";

         /// <summary>
         /// The Switch_Type field of the SwitchFeatureDependency table.
         /// </summary>
         public const String Switch_Type = "Switch_Type";
      }
   }
}
