using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchFeatureCode table.
    /// </summary>
    public static class SwitchFeatureCode
    {
      /// <summary>
      /// The name of the SwitchFeatureCode table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchFeatureCode";

      /// <summary>
      /// An array of field names for the SwitchFeatureCode table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.Feature_GUID,
            Field.Switch_Type,
            Field.Add_Feature_Code,
            Field.Delete_Feature_Code,
            Field.Group_Feature_Name,
            Field.Manufacturer_Feature_Name,
            Field.SwitchFeatureSectionGUID,
            Field.Feature_Category,
            Field.Add_Sort_Order,
            Field.Delete_Sort_Order,
            Field.Hybrid_Digital,
            Field.COSFeatureGUID,
            Field.Display_Name_Preference,
            Field.Primary_Element_Delimiter,
         };

      /// <summary>
      /// Contains all the field names for the SwitchFeatureCode table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SwitchFeatureCode table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The Feature_GUID field of the SwitchFeatureCode table.
         /// </summary>
         public const String Feature_GUID = "Feature_GUID";

         /// <summary>
         /// The Switch_Type field of the SwitchFeatureCode table.
         /// </summary>
         public const String Switch_Type = "Switch_Type";

         /// <summary>
         /// The Add_Feature_Code field of the SwitchFeatureCode table.
         /// </summary>
         public const String Add_Feature_Code = "Add_Feature_Code";

         /// <summary>
         /// The Delete_Feature_Code field of the SwitchFeatureCode table.
         /// </summary>
         public const String Delete_Feature_Code = "Delete_Feature_Code";

         /// <summary>
         /// The Group_Feature_Name field of the SwitchFeatureCode table.
         /// </summary>
         public const String Group_Feature_Name = "Group_Feature_Name";

         /// <summary>
         /// The Manufacturer_Feature_Name field of the SwitchFeatureCode table.
         /// </summary>
         public const String Manufacturer_Feature_Name = "Manufacturer_Feature_Name";

         /// <summary>
         /// The SwitchFeatureSectionGUID field of the SwitchFeatureCode table.
         /// </summary>
         public const String SwitchFeatureSectionGUID = "SwitchFeatureSectionGUID";

         /// <summary>
         /// The Feature_Category field of the SwitchFeatureCode table.
         /// </summary>
         public const String Feature_Category = "Feature_Category";

         /// <summary>
         /// The Add_Sort_Order field of the SwitchFeatureCode table.
         /// </summary>
         public const String Add_Sort_Order = "Add_Sort_Order";

         /// <summary>
         /// The Delete_Sort_Order field of the SwitchFeatureCode table.
         /// </summary>
         public const String Delete_Sort_Order = "Delete_Sort_Order";

         /// <summary>
         /// The Hybrid_Digital field of the SwitchFeatureCode table.
         /// </summary>
         public const String Hybrid_Digital = "Hybrid_Digital";

         /// <summary>
         /// The COSFeatureGUID field of the SwitchFeatureCode table.
         /// </summary>
         public const String COSFeatureGUID = "COSFeatureGUID";

         /// <summary>
         /// The Display_Name_Preference field of the SwitchFeatureCode table.
         /// </summary>
         public const String Display_Name_Preference = "Display_Name_Preference";

         /// <summary>
         /// The Primary_Element_Delimiter field of the SwitchFeatureCode table.
         /// </summary>
         public const String Primary_Element_Delimiter = "Primary_Element_Delimiter";
      }
   }
}
