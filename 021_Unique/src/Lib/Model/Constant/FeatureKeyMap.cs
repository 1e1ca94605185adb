/*
 * Names the FeatureKeyMap table and its four columns as string constants, with Fields and Field in
 * the same order.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class FeatureKeyMap
    {
        public const string TableName = @"FeatureKeyMap";
        /// <summary>
        /// FeatureKeyMapBySwitch holds these same four names in a different order.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "RelatedSwitchGUID", "Feature_Key_Map", "Switch_Type" };

        public static class Field
        {
            public const string GUID = @"GUID";
            public const string RelatedSwitchGUID = @"RelatedSwitchGUID";
            public const string Feature_Key_Map = @"Feature_Key_Map";
            public const string Switch_Type = @"Switch_Type";

        }
    }
}
