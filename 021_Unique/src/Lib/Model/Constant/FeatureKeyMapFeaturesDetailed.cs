/*
 * Names the FeatureKeyMapFeaturesDetailed table and its 17 columns as string constants. The first
 * ten are FeatureKeyMapFeatIndex's columns in the same order; the last seven add feature naming,
 * switch type, category and add and delete codes.
 */
#region

using System;

#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FeatureKeyMapFeaturesDetailed
    {
        public const string TableName = @"FeatureKeyMapFeaturesDetailed";
        /// <summary>
        /// Index 10 is the first entry beyond FeatureKeyMapFeatIndex's list.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "FkmGUID", "Button_Number", "Button_Type", "FeatureGUID", "Activator", "Indicator", "Group_Number", "Ignore_On_Install", "Addon_Number", "FeaureCodeGUID", "Feature_Name", "Manufacturer_Feature_Name", "Switch_Type", "Category", "Add_Feature_Code", "Delete_Feature_Code" };

        public static class Field
        {
            public const string GUID = @"GUID";
            public const string FkmGUID = @"FkmGUID";
            public const string Button_Number = @"Button_Number";
            public const string Button_Type = @"Button_Type";
            public const string FeatureGUID = @"FeatureGUID";
            public const string Activator = @"Activator";
            public const string Indicator = @"Indicator";
            public const string Group_Number = @"Group_Number";
            public const string Ignore_On_Install = @"Ignore_On_Install";
            public const string Addon_Number = @"Addon_Number";
            /// <summary>
            /// Identifier and value are both spelled FeaureCodeGUID; a search of Fields for any
            /// other spelling finds nothing.
            /// </summary>
            public const string FeaureCodeGUID = @"FeaureCodeGUID";
            public const string Feature_Name = @"Feature_Name";
            public const string Manufacturer_Feature_Name = @"Manufacturer_Feature_Name";
            /// <summary>
            /// Switch_Type also appears, spelled the same, in FkmFeature, FeatureKeyMap and
            /// ExpansionModule.
            /// </summary>
            public const string Switch_Type = @"Switch_Type";
            public const string Category = @"Category";
            public const string Add_Feature_Code = @"Add_Feature_Code";
            public const string Delete_Feature_Code = @"Delete_Feature_Code";

        }
    }
}
