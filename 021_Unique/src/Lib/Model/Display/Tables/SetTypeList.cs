/*
 * Maps rows of SetTypeList, each joining a set type GUID and name with a set-by-switch GUID and a
 * switch type byte. No PrimaryKey attribute is declared, and unlike SetTypeBySwitchGUID, the
 * switch GUID here is not nullable.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetTypeList")]
    [ExplicitColumns]
    [DisplayModel]
    public class SetTypeList : CairsDBRecord<SetTypeList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Set_Type_Name;
        [Column("Set_Type_Name")]
        public string Set_Type_Name
        {
            get { return _Set_Type_Name; }
            set { _Set_Type_Name = value; MarkColumnModified("Set_Type_Name"); }
        }

        /// <summary>
        /// This column is spelled SetBySwitchGUID, without the Type that other tables use. The
        /// attribute and setter strings must keep this spelling to match.
        /// </summary>
        private System.Guid _SetBySwitchGUID;
        [Column("SetBySwitchGUID")]
        public System.Guid SetBySwitchGUID
        {
            get { return _SetBySwitchGUID; }
            set { _SetBySwitchGUID = value; MarkColumnModified("SetBySwitchGUID"); }
        }

        private byte _SwitchType;
        [Column("SwitchType")]
        public byte SwitchType
        {
            get { return _SwitchType; }
            set { _SwitchType = value; MarkColumnModified("SwitchType"); }
        }
    }
}
