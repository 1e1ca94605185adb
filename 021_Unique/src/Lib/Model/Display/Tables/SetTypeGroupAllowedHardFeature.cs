/*
 * Maps SetTypeGroupAllowedHardFeature rows. Each row links one code, identified by CodeGuid, to
 * one SetTypeBySwitchGUID value, with two flags saying whether the code may act as an activator
 * and as an indicator. The shape matches SetTypeGroupAllowedSoftFeature, but the rows live in
 * their own table.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetTypeGroupAllowedHardFeature")]
    [PrimaryKey("CodeGuid,SetTypeBySwitchGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SetTypeGroupAllowedHardFeature : CairsDBRecord<SetTypeGroupAllowedHardFeature>
    {
        private System.Guid _SetTypeBySwitchGUID;
        [Column("SetTypeBySwitchGUID")]
        public System.Guid SetTypeBySwitchGUID
        {
            get { return _SetTypeBySwitchGUID; }
            set { _SetTypeBySwitchGUID = value; MarkColumnModified("SetTypeBySwitchGUID"); }
        }

        private System.Guid _CodeGuid;
        [Column("CodeGuid")]
        public System.Guid CodeGuid
        {
            get { return _CodeGuid; }
            set { _CodeGuid = value; MarkColumnModified("CodeGuid"); }
        }

        private bool _Allow_As_Activator;
        [Column("Allow_As_Activator")]
        public bool Allow_As_Activator
        {
            get { return _Allow_As_Activator; }
            set { _Allow_As_Activator = value; MarkColumnModified("Allow_As_Activator"); }
        }

        private bool _Allow_As_Indicator;
        [Column("Allow_As_Indicator")]
        public bool Allow_As_Indicator
        {
            get { return _Allow_As_Indicator; }
            set { _Allow_As_Indicator = value; MarkColumnModified("Allow_As_Indicator"); }
        }
    }
}
