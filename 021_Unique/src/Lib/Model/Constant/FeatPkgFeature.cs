/*
 * Names the FeatPkgFeatures table and its five columns as string constants; the table name ends in
 * s while the class name does not.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FeatPkgFeature
    {
        public const string TableName = @"FeatPkgFeatures";
        public static readonly string[] Fields = new string[] { "GUID", "FeaturePkgGuid", "FeatureCodeGuid", "Category", "SwitchType" };

        public static class Field
        {
            public const string GUID = @"GUID";
            /// <summary>
            /// The first three names match FeaturePackageFeature's columns; Category and SwitchType
            /// are extra here.
            /// </summary>
            public const string FeaturePkgGuid = @"FeaturePkgGuid";
            public const string FeatureCodeGuid = @"FeatureCodeGuid";
            public const string Category = @"Category";
            public const string SwitchType = @"SwitchType";

        }
    }
}
