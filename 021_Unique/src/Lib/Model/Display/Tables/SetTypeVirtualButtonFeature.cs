/*
 * Maps SetTypeVirtualButtonFeature rows. Each row grants one code, by CodeGUID, to one virtual
 * button, by VirtualButtonGUID, with activator and indicator flags. The flag pair mirrors the
 * group-level feature tables, but here it applies per virtual button.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetTypeVirtualButtonFeature")]
    [PrimaryKey("CodeGUID,VirtualButtonGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SetTypeVirtualButtonFeature : CairsDBRecord<SetTypeVirtualButtonFeature>
    {
        private System.Guid _VirtualButtonGUID;
        [Column("VirtualButtonGUID")]
        public System.Guid VirtualButtonGUID
        {
            get { return _VirtualButtonGUID; }
            set { _VirtualButtonGUID = value; MarkColumnModified("VirtualButtonGUID"); }
        }

        private System.Guid _CodeGUID;
        [Column("CodeGUID")]
        public System.Guid CodeGUID
        {
            get { return _CodeGUID; }
            set { _CodeGUID = value; MarkColumnModified("CodeGUID"); }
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
