using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchFeature table.
    /// </summary>
    public static class SwitchFeature
    {
      /// <summary>
      /// The name of the SwitchFeature table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchFeature";

      /// <summary>
      /// An array of field names for the SwitchFeature table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.Feature_Name,
         };

      /// <summary>
      /// Contains all the field names for the SwitchFeature table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SwitchFeature table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The Feature_Name field of the SwitchFeature table.
         /// </summary>
         public const String Feature_Name = "Feature_Name";
      }
   }
}
