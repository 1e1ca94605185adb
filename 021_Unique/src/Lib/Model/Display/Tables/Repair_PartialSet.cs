/*
 * Maps rows of Repair_PartialSets to an NPoco record with a nullable SwitchGUID, a non-nullable
 * SetMainGUID, and port group, port and Primary_Number text. No primary key attribute or
 * constructor is declared, so no identifier is made here and every value starts at its type's
 * default.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Repair_PartialSets")]
    [ExplicitColumns]
    [DisplayModel]
    public class Repair_PartialSet : CairsDBRecord<Repair_PartialSet>
    {
        /// <summary>
        /// Nullable, so a row may carry no switch. SetMainGUID below cannot be null and starts as
        /// Guid.Empty.
        /// </summary>
        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid _SetMainGUID;
        [Column("SetMainGUID")]
        public System.Guid SetMainGUID
        {
            get { return _SetMainGUID; }
            set { _SetMainGUID = value; MarkColumnModified("SetMainGUID"); }
        }

        private string _Port_Group_Name;
        [Column("Port_Group_Name")]
        public string Port_Group_Name
        {
            get { return _Port_Group_Name; }
            set { _Port_Group_Name = value; MarkColumnModified("Port_Group_Name"); }
        }

        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        private string _Primary_Number;
        [Column("Primary_Number")]
        public string Primary_Number
        {
            get { return _Primary_Number; }
            set { _Primary_Number = value; MarkColumnModified("Primary_Number"); }
        }
    }
}
