/*
 * Maps the AcdMemberGroupNameBySwitch source to a display record of an ACD group name and its
 * switch id. No primary key or constructor is declared, so GUID is set only by the mapper or the
 * caller, and each setter marks its column after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AcdMemberGroupNameBySwitch")]
    [ExplicitColumns]
    [DisplayModel]
    public class AcdMemberGroupNameBySwitch : CairsDBRecord<AcdMemberGroupNameBySwitch>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _ACD_Group_Name;
        [Column("ACD_Group_Name")]
        public string ACD_Group_Name
        {
            get { return _ACD_Group_Name; }
            set { _ACD_Group_Name = value; MarkColumnModified("ACD_Group_Name"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }
    }
}
