/*
 * Names the FeaturePackageFeatures table and its three columns; FeaturePkgGuid and FeatureCodeGuid
 * use Guid casing while the row key is GUID.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FeaturePackageFeature
    {
        public const string TableName = @"FeaturePackageFeatures";
        public static readonly string[] Fields = new string[] { "GUID", "FeaturePkgGuid", "FeatureCodeGuid" };

        public static class Field
        {
            public const string GUID = @"GUID";
            public const string FeaturePkgGuid = @"FeaturePkgGuid";
            public const string FeatureCodeGuid = @"FeatureCodeGuid";

        }
    }
}
