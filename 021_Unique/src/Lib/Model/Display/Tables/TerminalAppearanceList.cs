/*
 * Maps one row of the TerminalAppearanceList table to a record whose properties the NPoco-based
 * data layer reads and writes. Each property keeps its value in a private backing field. Its
 * setter stores the value, then passes the column's name to MarkColumnModified, which comes from
 * CairsDBRecord. No PrimaryKey attribute is declared, so GUID is mapped like any other column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns limits the mapping to members that carry a Column attribute, so a new
    /// property without one is skipped. Serializable and DisplayModel appear on every class in this
    /// group.
    /// </summary>
    [Serializable]
    [TableName("TerminalAppearanceList")]
    [ExplicitColumns]
    [DisplayModel]
    public class TerminalAppearanceList : CairsDBRecord<TerminalAppearanceList>
    {
        /// <summary>
        /// Each property repeats its column name twice: once in the Column attribute and once in
        /// the MarkColumnModified call. Renaming a column means changing both literals together, or
        /// the two will disagree.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _ConnectionGUID;
        [Column("ConnectionGUID")]
        public System.Guid ConnectionGUID
        {
            get { return _ConnectionGUID; }
            set { _ConnectionGUID = value; MarkColumnModified("ConnectionGUID"); }
        }

        private System.Guid _ConnectionPathGUID;
        [Column("ConnectionPathGUID")]
        public System.Guid ConnectionPathGUID
        {
            get { return _ConnectionPathGUID; }
            set { _ConnectionPathGUID = value; MarkColumnModified("ConnectionPathGUID"); }
        }

        private System.Guid _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        /// <summary>
        /// Name columns are plain strings and can be null. The GUID columns are non-nullable and
        /// read Guid.Empty until assigned.
        /// </summary>
        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private System.Guid _TerminalGUID;
        [Column("TerminalGUID")]
        public System.Guid TerminalGUID
        {
            get { return _TerminalGUID; }
            set { _TerminalGUID = value; MarkColumnModified("TerminalGUID"); }
        }

        private string _Connection_Name;
        [Column("Connection_Name")]
        public string Connection_Name
        {
            get { return _Connection_Name; }
            set { _Connection_Name = value; MarkColumnModified("Connection_Name"); }
        }

        /// <summary>
        /// Path_Number is a non-nullable int, so an unassigned instance holds 0 rather than a
        /// missing value.
        /// </summary>
        private int _Path_Number;
        [Column("Path_Number")]
        public int Path_Number
        {
            get { return _Path_Number; }
            set { _Path_Number = value; MarkColumnModified("Path_Number"); }
        }

        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        private string _Port;
        [Column("Port")]
        public string Port
        {
            get { return _Port; }
            set { _Port = value; MarkColumnModified("Port"); }
        }

        /// <summary>
        /// Connected is typed as a string while Working and Reserved below are bools, and it is
        /// stored as given with no conversion.
        /// </summary>
        private string _Connected;
        [Column("Connected")]
        public string Connected
        {
            get { return _Connected; }
            set { _Connected = value; MarkColumnModified("Connected"); }
        }

        /// <summary>
        /// Both flags default to false. Assigning false still marks the column modified, because
        /// every setter calls MarkColumnModified without comparing against the old value.
        /// </summary>
        private bool _Working;
        [Column("Working")]
        public bool Working
        {
            get { return _Working; }
            set { _Working = value; MarkColumnModified("Working"); }
        }

        private bool _Reserved;
        [Column("Reserved")]
        public bool Reserved
        {
            get { return _Reserved; }
            set { _Reserved = value; MarkColumnModified("Reserved"); }
        }
    }
}
