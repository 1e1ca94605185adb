/*
 * Names the FeatureKeyMapFeatIndex table and its ten columns as string constants, with Fields and
 * Field in the same order.
 */
#region

using System;

#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FeatureKeyMapFeatIndex
    {
        public const string TableName = @"FeatureKeyMapFeatIndex";
        /// <summary>
        /// These ten names, in this order, are the first ten entries of
        /// FeatureKeyMapFeaturesDetailed, and the nine after GUID reappear in
        /// FeatureKeyMapDataSync, each with a _CAIRS partner.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "FkmGUID", "Button_Number", "Button_Type", "FeatureGUID", "Activator", "Indicator", "Group_Number", "Ignore_On_Install", "Addon_Number" };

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

        }
    }
}
