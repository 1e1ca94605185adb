/*
 * Maps rows of TerminalFrameUsage, which begin with the same frame, row, block, pin-range and
 * Reserved columns as TerminalRowBlockPin. It adds connection details: a name, starting and ending
 * path, the pins used within the connection, notes, and terminal, connection and building GUIDs.
 * The position columns are non-nullable shorts while every added column is nullable, so a pin
 * range with no connection is held as nulls. Each setter reports its column to MarkColumnModified,
 * and no primary key is declared.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TerminalFrameUsage")]
    [ExplicitColumns]
    [DisplayModel]
    public class TerminalFrameUsage : CairsDBRecord<TerminalFrameUsage>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// FrameGUID is non-nullable here, while TerminalAppearanceUsage types its frame column,
        /// spelled FrameGuid, as Guid?.
        /// </summary>
        private System.Guid _FrameGUID;
        [Column("FrameGUID")]
        public System.Guid FrameGUID
        {
            get { return _FrameGUID; }
            set { _FrameGUID = value; MarkColumnModified("FrameGUID"); }
        }

        /// <summary>
        /// Position values are shorts ranging from -32768 to 32767; casting an int such as 40000 to
        /// short wraps to -25536 in an unchecked context.
        /// </summary>
        private short _Row_Number;
        [Column("Row_Number")]
        public short Row_Number
        {
            get { return _Row_Number; }
            set { _Row_Number = value; MarkColumnModified("Row_Number"); }
        }

        private short _Block_Number;
        [Column("Block_Number")]
        public short Block_Number
        {
            get { return _Block_Number; }
            set { _Block_Number = value; MarkColumnModified("Block_Number"); }
        }

        /// <summary>
        /// Start and end pins are stored exactly as given; this class enforces no ordering between
        /// them.
        /// </summary>
        private short _Start_Pin_Number;
        [Column("Start_Pin_Number")]
        public short Start_Pin_Number
        {
            get { return _Start_Pin_Number; }
            set { _Start_Pin_Number = value; MarkColumnModified("Start_Pin_Number"); }
        }

        private short _End_Pin_Number;
        [Column("End_Pin_Number")]
        public short End_Pin_Number
        {
            get { return _End_Pin_Number; }
            set { _End_Pin_Number = value; MarkColumnModified("End_Pin_Number"); }
        }

        private bool _Reserved;
        [Column("Reserved")]
        public bool Reserved
        {
            get { return _Reserved; }
            set { _Reserved = value; MarkColumnModified("Reserved"); }
        }

        /// <summary>
        /// Connection_Name is a plain string with no link kept to ConnectionGUID further down; the
        /// two are set independently.
        /// </summary>
        private string _Connection_Name;
        [Column("Connection_Name")]
        public string Connection_Name
        {
            get { return _Connection_Name; }
            set { _Connection_Name = value; MarkColumnModified("Connection_Name"); }
        }

        /// <summary>
        /// The paths are int? while the in-connection pins below are short?, matching the int
        /// Path_Number and short pin types in the appearance classes.
        /// </summary>
        private int? _Starting_Path;
        [Column("Starting_Path")]
        public int? Starting_Path
        {
            get { return _Starting_Path; }
            set { _Starting_Path = value; MarkColumnModified("Starting_Path"); }
        }

        private int? _Ending_Path;
        [Column("Ending_Path")]
        public int? Ending_Path
        {
            get { return _Ending_Path; }
            set { _Ending_Path = value; MarkColumnModified("Ending_Path"); }
        }

        private short? _Starting_Pin_In_Connection;
        [Column("Starting_Pin_In_Connection")]
        public short? Starting_Pin_In_Connection
        {
            get { return _Starting_Pin_In_Connection; }
            set { _Starting_Pin_In_Connection = value; MarkColumnModified("Starting_Pin_In_Connection"); }
        }

        private short? _Ending_Pin_In_Connection;
        [Column("Ending_Pin_In_Connection")]
        public short? Ending_Pin_In_Connection
        {
            get { return _Ending_Pin_In_Connection; }
            set { _Ending_Pin_In_Connection = value; MarkColumnModified("Ending_Pin_In_Connection"); }
        }

        /// <summary>
        /// Pins_Used_In_Connection is stored next to the in-connection start and end values rather
        /// than computed from them, so any agreement between them rests on whoever sets all three.
        /// </summary>
        private int? _Pins_Used_In_Connection;
        [Column("Pins_Used_In_Connection")]
        public int? Pins_Used_In_Connection
        {
            get { return _Pins_Used_In_Connection; }
            set { _Pins_Used_In_Connection = value; MarkColumnModified("Pins_Used_In_Connection"); }
        }

        /// <summary>
        /// Notes is nullable text, placed after the connection columns here but directly after
        /// Reserved in TerminalRowBlockPin.
        /// </summary>
        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }

        /// <summary>
        /// The three trailing GUIDs are nullable, unlike the same column names in TerminalFrameList
        /// and TerminalConnectionList.
        /// </summary>
        private System.Guid? _TerminalGUID;
        [Column("TerminalGUID")]
        public System.Guid? TerminalGUID
        {
            get { return _TerminalGUID; }
            set { _TerminalGUID = value; MarkColumnModified("TerminalGUID"); }
        }

        private System.Guid? _ConnectionGUID;
        [Column("ConnectionGUID")]
        public System.Guid? ConnectionGUID
        {
            get { return _ConnectionGUID; }
            set { _ConnectionGUID = value; MarkColumnModified("ConnectionGUID"); }
        }

        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }
    }
}
