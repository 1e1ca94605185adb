/*
 * Names the FeatureKeyMapDataSync table and its 25 columns as string constants. After five leading
 * columns (GUID, SyncProjectGUID, Processing_State, Record_State, Status), the columns come in ten
 * pairs, each a name followed by the same name with _CAIRS appended. The unsuffixed names in those
 * pairs match FeatureKeyMapFeatIndex's columns, with that table's GUID appearing here as
 * FeatureKeyMapFeatIndexGUID.
 */
#region

using System;

#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FeatureKeyMapDataSync
    {
        public const string TableName = @"FeatureKeyMapDataSync";
        /// <summary>
        /// Pair members sit next to each other, so for any paired column the _CAIRS name is at the
        /// following index; for example Button_Number is at index 9 and Button_Number_CAIRS at
        /// index 10.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "SyncProjectGUID", "Processing_State", "Record_State", "Status", "FeatureKeyMapFeatIndexGUID", "FeatureKeyMapFeatIndexGUID_CAIRS", "FkmGUID", "FkmGUID_CAIRS", "Button_Number", "Button_Number_CAIRS", "Button_Type", "Button_Type_CAIRS", "FeatureGUID", "FeatureGUID_CAIRS", "Activator", "Activator_CAIRS", "Indicator", "Indicator_CAIRS", "Group_Number", "Group_Number_CAIRS", "Ignore_On_Install", "Ignore_On_Install_CAIRS", "Addon_Number", "Addon_Number_CAIRS" };

        public static class Field
        {
            public const string GUID = @"GUID";
            public const string SyncProjectGUID = @"SyncProjectGUID";
            public const string Processing_State = @"Processing_State";
            public const string Record_State = @"Record_State";
            public const string Status = @"Status";
            /// <summary>
            /// Opens the ten pairs; its name refers to FeatureKeyMapFeatIndex as a whole, while the
            /// other nine pairs reuse that table's column names.
            /// </summary>
            public const string FeatureKeyMapFeatIndexGUID = @"FeatureKeyMapFeatIndexGUID";
            public const string FeatureKeyMapFeatIndexGUID_CAIRS = @"FeatureKeyMapFeatIndexGUID_CAIRS";
            public const string FkmGUID = @"FkmGUID";
            public const string FkmGUID_CAIRS = @"FkmGUID_CAIRS";
            public const string Button_Number = @"Button_Number";
            public const string Button_Number_CAIRS = @"Button_Number_CAIRS";
            public const string Button_Type = @"Button_Type";
            public const string Button_Type_CAIRS = @"Button_Type_CAIRS";
            public const string FeatureGUID = @"FeatureGUID";
            public const string FeatureGUID_CAIRS = @"FeatureGUID_CAIRS";
            public const string Activator = @"Activator";
            public const string Activator_CAIRS = @"Activator_CAIRS";
            public const string Indicator = @"Indicator";
            public const string Indicator_CAIRS = @"Indicator_CAIRS";
            public const string Group_Number = @"Group_Number";
            public const string Group_Number_CAIRS = @"Group_Number_CAIRS";
            public const string Ignore_On_Install = @"Ignore_On_Install";
            public const string Ignore_On_Install_CAIRS = @"Ignore_On_Install_CAIRS";
            public const string Addon_Number = @"Addon_Number";
            public const string Addon_Number_CAIRS = @"Addon_Number_CAIRS";

        }
    }
}
