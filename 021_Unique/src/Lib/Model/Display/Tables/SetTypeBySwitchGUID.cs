/*
 * Maps rows of SetTypeBySwitchGUID, each pairing a set type's GUID and name with an optional
 * switch GUID and a Hidden flag. No PrimaryKey attribute is declared, and every setter reports its
 * column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetTypeBySwitchGUID")]
    [ExplicitColumns]
    [DisplayModel]
    public class SetTypeBySwitchGUID : CairsDBRecord<SetTypeBySwitchGUID>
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
        /// Nullable, so a row can carry a set type with no switch attached.
        /// </summary>
        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private bool _Hidden;
        [Column("Hidden")]
        public bool Hidden
        {
            get { return _Hidden; }
            set { _Hidden = value; MarkColumnModified("Hidden"); }
        }
    }
}
