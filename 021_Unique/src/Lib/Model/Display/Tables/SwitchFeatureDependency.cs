/*
 * Maps a SwitchFeatureDependency row, which pairs a CodeGuid with a RequiredCodeGuid for one
 * switch type. All three columns form the key, so the record carries no other data. A given pair
 * of codes may repeat only under different Switch_Type values.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchFeatureDependency")]
    [PrimaryKey("CodeGuid,RequiredCodeGuid,Switch_Type", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchFeatureDependency : CairsDBRecord<SwitchFeatureDependency>
    {
        private System.Guid _CodeGuid;
        [Column("CodeGuid")]
        public System.Guid CodeGuid
        {
            get { return _CodeGuid; }
            set { _CodeGuid = value; MarkColumnModified("CodeGuid"); }
        }

        private System.Guid _RequiredCodeGuid;
        [Column("RequiredCodeGuid")]
        public System.Guid RequiredCodeGuid
        {
            get { return _RequiredCodeGuid; }
            set { _RequiredCodeGuid = value; MarkColumnModified("RequiredCodeGuid"); }
        }

        private byte _Switch_Type;
        [Column("Switch_Type")]
        public byte Switch_Type
        {
            get { return _Switch_Type; }
            set { _Switch_Type = value; MarkColumnModified("Switch_Type"); }
        }
    }
}
