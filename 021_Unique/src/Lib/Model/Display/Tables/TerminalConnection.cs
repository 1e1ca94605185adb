/*
 * Maps a TerminalConnection row, one of the terminal classes that declares GUID as its primary key
 * and creates the key value itself. Each setter stores the value and names its column to
 * MarkColumnModified. Distance and wire gauge are kept as free strings, so any numeric use has to
 * parse them first.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// AutoIncrement = false tells NPoco the database does not generate GUID, so the key value on
    /// the instance is the one inserted.
    /// </summary>
    [Serializable]
    [TableName("TerminalConnection")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TerminalConnection : CairsDBRecord<TerminalConnection>
    {
        /// <summary>
        /// Guid.NewGuid runs through the GUID setter. A freshly constructed record therefore
        /// already holds a unique key, and GUID is marked modified before any other property is
        /// set.
        /// </summary>
        public TerminalConnection()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _TerminalGUID;
        [Column("TerminalGUID")]
        public System.Guid TerminalGUID
        {
            get { return _TerminalGUID; }
            set { _TerminalGUID = value; MarkColumnModified("TerminalGUID"); }
        }

        /// <summary>
        /// ConnectionGroupGUID is non-nullable, so a connection with no group assigned reads
        /// Guid.Empty rather than null.
        /// </summary>
        private System.Guid _ConnectionGroupGUID;
        [Column("ConnectionGroupGUID")]
        public System.Guid ConnectionGroupGUID
        {
            get { return _ConnectionGroupGUID; }
            set { _ConnectionGroupGUID = value; MarkColumnModified("ConnectionGroupGUID"); }
        }

        /// <summary>
        /// Sort is nullable; rows without an order value hold null rather than 0, so ordering code
        /// has to decide where nulls fall.
        /// </summary>
        private int? _Sort;
        [Column("Sort")]
        public int? Sort
        {
            get { return _Sort; }
            set { _Sort = value; MarkColumnModified("Sort"); }
        }

        /// <summary>
        /// Distance is text; a value such as "150" must be parsed before arithmetic, and
        /// non-numeric text is accepted as is.
        /// </summary>
        private string _Distance_In_Feet;
        [Column("Distance_In_Feet")]
        public string Distance_In_Feet
        {
            get { return _Distance_In_Feet; }
            set { _Distance_In_Feet = value; MarkColumnModified("Distance_In_Feet"); }
        }

        private string _Wire_Gauge;
        [Column("Wire_Gauge")]
        public string Wire_Gauge
        {
            get { return _Wire_Gauge; }
            set { _Wire_Gauge = value; MarkColumnModified("Wire_Gauge"); }
        }

        private string _Home_Termination;
        [Column("Home_Termination")]
        public string Home_Termination
        {
            get { return _Home_Termination; }
            set { _Home_Termination = value; MarkColumnModified("Home_Termination"); }
        }

        private string _Terminal_Connection_Description;
        [Column("Terminal_Connection_Description")]
        public string Terminal_Connection_Description
        {
            get { return _Terminal_Connection_Description; }
            set { _Terminal_Connection_Description = value; MarkColumnModified("Terminal_Connection_Description"); }
        }
    }
}
