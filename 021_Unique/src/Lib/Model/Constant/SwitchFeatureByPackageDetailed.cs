using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchFeatureByPackageDetailed table.
    /// </summary>
    public static class SwitchFeatureByPackageDetailed
    {
      /// <summary>
      /// The name of the SwitchFeatureByPackageDetailed table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchFeaturesByPackageDetailed";

      /// <summary>
      /// An array of field names for the SwitchFeatureByPackageDetailed table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.FeaturePkgGUID,
            Field.Feature_Name,
            Field.FeatureGuid,
            Field.Manufacturer_Feature_Name,
            Field.Switch_Type,
            Field.Category,
            Field.Add_Feature_Code,
            Field.Delete_Feature_Code,
            Field.SwitchGuid,
         };

      /// <summary>
      /// Contains all the field names for the SwitchFeatureByPackageDetailed table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SwitchFeatureByPackageDetailed table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The FeaturePkgGUID field of the SwitchFeatureByPackageDetailed table.
         /// </summary>
         public const String FeaturePkgGUID = "FeaturePkgGUID";

         /// <summary>
         /// The Feature_Name field of the SwitchFeatureByPackageDetailed table.
         /// </summary>
         public const String Feature_Name = "Feature_Name";

         /// <summary>
         /// The FeatureGuid field of the SwitchFeatureByPackageDetailed table.
         /// </summary>
         public const String FeatureGuid = "FeatureGuid";

         /// <summary>
         /// The Manufacturer_Feature_Name field of the SwitchFeatureByPackageDetailed table.
         /// </summary>
         public const String Manufacturer_Feature_Name = "Manufacturer_Feature_Name";

         /// <summary>
         /// The Switch_Type field of the SwitchFeatureByPackageDetailed table.
         /// </summary>
         public const String Switch_Type = "Switch_Type";

         /// <summary>
         /// The Category field of the SwitchFeatureByPackageDetailed table.
         /// </summary>
         public const String Category = "Category";

         /// <summary>
         /// The Add_Feature_Code field of the SwitchFeatureByPackageDetailed table.
         /// </summary>
         public const String Add_Feature_Code = "Add_Feature_Code";

         /// <summary>
         /// The Delete_Feature_Code field of the SwitchFeatureByPackageDetailed table.
         /// </summary>
         public const String Delete_Feature_Code = "Delete_Feature_Code";

         /// <summary>
         /// The SwitchGuid field of the SwitchFeatureByPackageDetailed table.
         /// </summary>
         public const String SwitchGuid = "SwitchGuid";
      }
   }
}
