using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchFeatureByType table.
    /// </summary>
    public static class SwitchFeatureByType
    {
      /// <summary>
      /// The name of the SwitchFeatureByType table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchFeatureByType";

      /// <summary>
      /// An array of field names for the SwitchFeatureByType table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.Feature_Name,
            Field.FeatureCodeGUID,
            Field.Switch_Type,
            Field.Manufacturer_Feature_Name,
            Field.Feature_Category,
         };

      /// <summary>
      /// Contains all the field names for the SwitchFeatureByType table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SwitchFeatureByType table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The Feature_Name field of the SwitchFeatureByType table.
         /// </summary>
         public const String Feature_Name = "Feature_Name";

         /// <summary>
         /// The FeatureCodeGUID field of the SwitchFeatureByType table.
         /// </summary>
         public const String FeatureCodeGUID = "FeatureCodeGUID";

         /// <summary>
         /// The Switch_Type field of the SwitchFeatureByType table.
         /// </summary>
         public const String Switch_Type = "Switch_Type";

         /// <summary>
         /// The Manufacturer_Feature_Name field of the SwitchFeatureByType table.
         /// </summary>
         public const String Manufacturer_Feature_Name = "Manufacturer_Feature_Name";

         /// <summary>
         /// The Feature_Category field of the SwitchFeatureByType table.
         /// </summary>
         public const String Feature_Category = "Feature_Category";
      }
   }
}
