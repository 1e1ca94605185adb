/*
 * Holds a row of FeatureKeyMapBySwitch with the same four columns and types as FeatureKeyMap,
 * declared in a different order. It has no key attribute and no constructor, so GUID keeps its
 * default until assigned. Each setter reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Without PrimaryKey, no key column is named for this table.
    /// </summary>
    [Serializable]
    [TableName("FeatureKeyMapBySwitch")]
    [ExplicitColumns]
    [DisplayModel]
    public class FeatureKeyMapBySwitch : CairsDBRecord<FeatureKeyMapBySwitch>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Feature_Key_Map;
        [Column("Feature_Key_Map")]
        public string Feature_Key_Map
        {
            get { return _Feature_Key_Map; }
            set { _Feature_Key_Map = value; MarkColumnModified("Feature_Key_Map"); }
        }

        private byte? _Switch_Type;
        [Column("Switch_Type")]
        public byte? Switch_Type
        {
            get { return _Switch_Type; }
            set { _Switch_Type = value; MarkColumnModified("Switch_Type"); }
        }

        private System.Guid? _RelatedSwitchGUID;
        [Column("RelatedSwitchGUID")]
        public System.Guid? RelatedSwitchGUID
        {
            get { return _RelatedSwitchGUID; }
            set { _RelatedSwitchGUID = value; MarkColumnModified("RelatedSwitchGUID"); }
        }
    }
}
