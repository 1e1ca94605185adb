/*
 * Names the FeatureKeyMapBySwitch table and its four columns, the same names as FeatureKeyMap's.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FeatureKeyMapBySwitch
    {
        public const string TableName = @"FeatureKeyMapBySwitch";
        /// <summary>
        /// RelatedSwitchGUID comes last here but second in FeatureKeyMap, so positions in the two
        /// arrays do not line up.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "Feature_Key_Map", "Switch_Type", "RelatedSwitchGUID" };

        public static class Field
        {
            public const string GUID = @"GUID";
            public const string Feature_Key_Map = @"Feature_Key_Map";
            public const string Switch_Type = @"Switch_Type";
            public const string RelatedSwitchGUID = @"RelatedSwitchGUID";

        }
    }
}
