/*
 * Holds one row of the DirectoryNumberAvailableBySwitch source: a directory number within a number
 * plan, with its byte type, an optional last-deleted date and an optional switch. It has no key
 * attribute and no constructor.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The attribute names DirectoryNumberAvailableBySwitch, which differs from the class name. The
    /// mapper uses that string, not the class name.
    /// </summary>
    [Serializable]
    [TableName("DirectoryNumberAvailableBySwitch")]
    [ExplicitColumns]
    [DisplayModel]
    public class DirNumberAvailableBySwitch : CairsDBRecord<DirNumberAvailableBySwitch>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _NumberPlanGUID;
        [Column("NumberPlanGUID")]
        public System.Guid NumberPlanGUID
        {
            get { return _NumberPlanGUID; }
            set { _NumberPlanGUID = value; MarkColumnModified("NumberPlanGUID"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private byte _Number_Type;
        [Column("Number_Type")]
        public byte Number_Type
        {
            get { return _Number_Type; }
            set { _Number_Type = value; MarkColumnModified("Number_Type"); }
        }

        /// <summary>
        /// Compared with the switch-and-site class, this one has no port, status, site or
        /// reuse-months columns, so those values can't be read through it.
        /// </summary>
        private System.DateTime? _Date_Last_Deleted;
        [Column("Date_Last_Deleted")]
        public System.DateTime? Date_Last_Deleted
        {
            get { return _Date_Last_Deleted; }
            set { _Date_Last_Deleted = value; MarkColumnModified("Date_Last_Deleted"); }
        }

        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }
    }
}
