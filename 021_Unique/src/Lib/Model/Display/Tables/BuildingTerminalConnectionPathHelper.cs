/*
 * Maps rows of BuildingTerminalConnectionPathHelper, each carrying a building together with an
 * optional terminal, connection group and connection path, one Path_Number, and the display names
 * and types for building, terminal and connection. BuildingGUID is the only identifier with a
 * non-nullable type; the other GUIDs and Path_Number are nullable, so an instance can describe a
 * building with no terminal, group or path filled in. Each setter writes its backing field first
 * and then reports the column name through MarkColumnModified, so keep that string identical to
 * the Column attribute above it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// With NPoco's ExplicitColumns, only members marked with Column are mapped, so a new property
    /// needs its own Column attribute to be read or written; no primary key is declared for this
    /// table.
    /// </summary>
    [Serializable]
    [TableName("BuildingTerminalConnectionPathHelper")]
    [ExplicitColumns]
    [DisplayModel]
    public class BuildingTerminalConnectionPathHelper : CairsDBRecord<BuildingTerminalConnectionPathHelper>
    {
        /// <summary>
        /// The row's own GUID is nullable here, unlike BuildingGUID, so code that uses it as a key
        /// must check for null first.
        /// </summary>
        private System.Guid? _GUID;
        [Column("GUID")]
        public System.Guid? GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Not nullable, so it reads as Guid.Empty until assigned.
        /// </summary>
        private System.Guid _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private System.Guid? _TerminalGUID;
        [Column("TerminalGUID")]
        public System.Guid? TerminalGUID
        {
            get { return _TerminalGUID; }
            set { _TerminalGUID = value; MarkColumnModified("TerminalGUID"); }
        }

        private System.Guid? _ConnectionGroupGUID;
        [Column("ConnectionGroupGUID")]
        public System.Guid? ConnectionGroupGUID
        {
            get { return _ConnectionGroupGUID; }
            set { _ConnectionGroupGUID = value; MarkColumnModified("ConnectionGroupGUID"); }
        }

        private System.Guid? _ConnectionPathGUID;
        [Column("ConnectionPathGUID")]
        public System.Guid? ConnectionPathGUID
        {
            get { return _ConnectionPathGUID; }
            set { _ConnectionPathGUID = value; MarkColumnModified("ConnectionPathGUID"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private string _Building_Type;
        [Column("Building_Type")]
        public string Building_Type
        {
            get { return _Building_Type; }
            set { _Building_Type = value; MarkColumnModified("Building_Type"); }
        }

        private string _Terminal_Name;
        [Column("Terminal_Name")]
        public string Terminal_Name
        {
            get { return _Terminal_Name; }
            set { _Terminal_Name = value; MarkColumnModified("Terminal_Name"); }
        }

        private string _Terminal_Type;
        [Column("Terminal_Type")]
        public string Terminal_Type
        {
            get { return _Terminal_Type; }
            set { _Terminal_Type = value; MarkColumnModified("Terminal_Type"); }
        }

        private string _Connection_Name;
        [Column("Connection_Name")]
        public string Connection_Name
        {
            get { return _Connection_Name; }
            set { _Connection_Name = value; MarkColumnModified("Connection_Name"); }
        }

        private string _Connection_Type;
        [Column("Connection_Type")]
        public string Connection_Type
        {
            get { return _Connection_Type; }
            set { _Connection_Type = value; MarkColumnModified("Connection_Type"); }
        }

        /// <summary>
        /// Holds a single path number per row, where BuildingTerminalConnectionPathRange carries
        /// the same columns with a start and an end number instead; null means no number was loaded
        /// or set.
        /// </summary>
        private int? _Path_Number;
        [Column("Path_Number")]
        public int? Path_Number
        {
            get { return _Path_Number; }
            set { _Path_Number = value; MarkColumnModified("Path_Number"); }
        }
    }
}
