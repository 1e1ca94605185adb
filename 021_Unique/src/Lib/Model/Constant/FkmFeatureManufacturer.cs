/*
 * Names the FkmFeatureManufacturer table and its six columns as string constants.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FkmFeatureManufacturer
    {
        public const string TableName = @"FkmFeatureManufacturer";
        /// <summary>
        /// GUID is the fourth entry, not the first; Fields keeps the Field order, so code that
        /// assumes GUID at index 0 gets Switch_Type.
        /// </summary>
        public static readonly string[] Fields = new string[] { "Switch_Type", "Feature_GUID", "Feature_Name", "GUID", "Manufacturer_Feature_Name", "Category" };

        public static class Field
        {
            public const string Switch_Type = @"Switch_Type";
            public const string Feature_GUID = @"Feature_GUID";
            public const string Feature_Name = @"Feature_Name";
            public const string GUID = @"GUID";
            public const string Manufacturer_Feature_Name = @"Manufacturer_Feature_Name";
            public const string Category = @"Category";

        }
    }
}
