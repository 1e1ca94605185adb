/*
 * Names the FeaturePackages table and its four columns as string constants; the key column is
 * spelled Guid, not GUID as in FeaturePackageFeature.
 */
#region

using System;

#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FeaturePackage
    {
        public const string TableName = @"FeaturePackages";
        public static readonly string[] Fields = new string[] { "Guid", "Feature_Package", "SwitchGuid", "Category" };

        public static class Field
        {
            public const string Guid = @"Guid";
            public const string Feature_Package = @"Feature_Package";
            public const string SwitchGuid = @"SwitchGuid";
            public const string Category = @"Category";

        }
    }
}
