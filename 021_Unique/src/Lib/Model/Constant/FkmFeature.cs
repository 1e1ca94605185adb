/*
 * Names the FkmFeatures table and its twelve columns as string constants; Fields and Field list
 * them in the same order.
 */
#region

using System;

#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FkmFeature
    {
        /// <summary>
        /// Plural table name under a singular class name.
        /// </summary>
        public const string TableName = @"FkmFeatures";
        /// <summary>
        /// ButtonNumber and GroupNumber have no underscore here, while FeatureKeyMapFeatIndex
        /// spells them Button_Number and Group_Number, so names cannot be copied between the two
        /// lists.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "FkmGUID", "ButtonNumber", "Switch_Type", "FeatureCodeFeatureGUID", "Feature_Name", "FeatureKeyMapFeatureGUID", "Manufacturer_Feature_Name", "Activator", "Indicator", "GroupNumber", "Category" };

        public static class Field
        {
            public const string GUID = @"GUID";
            public const string FkmGUID = @"FkmGUID";
            public const string ButtonNumber = @"ButtonNumber";
            public const string Switch_Type = @"Switch_Type";
            public const string FeatureCodeFeatureGUID = @"FeatureCodeFeatureGUID";
            public const string Feature_Name = @"Feature_Name";
            public const string FeatureKeyMapFeatureGUID = @"FeatureKeyMapFeatureGUID";
            public const string Manufacturer_Feature_Name = @"Manufacturer_Feature_Name";
            public const string Activator = @"Activator";
            public const string Indicator = @"Indicator";
            public const string GroupNumber = @"GroupNumber";
            public const string Category = @"Category";

        }
    }
}
