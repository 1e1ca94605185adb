/*
 * Maps a TerminalRowBlockPin row giving a frame position by row, block and a start-to-end pin
 * pair, plus a Reserved flag and notes. GUID is declared as a client-supplied primary key, and the
 * constructor generates it, so a new instance already holds a unique key. Each setter records its
 * column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// AutoIncrement = false means the inserted key is the GUID on the instance, not one produced
    /// by the database.
    /// </summary>
    [Serializable]
    [TableName("TerminalRowBlockPin")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TerminalRowBlockPin : CairsDBRecord<TerminalRowBlockPin>
    {
        /// <summary>
        /// The assignment goes through the setter, so GUID is marked modified as soon as the object
        /// is built.
        /// </summary>
        public TerminalRowBlockPin()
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

        private System.Guid _FrameGUID;
        [Column("FrameGUID")]
        public System.Guid FrameGUID
        {
            get { return _FrameGUID; }
            set { _FrameGUID = value; MarkColumnModified("FrameGUID"); }
        }

        /// <summary>
        /// Row, block and pins are non-nullable shorts defaulting to 0, so an unset position reads
        /// as row 0, block 0, pins 0 to 0.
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
        /// Start and end are two columns with no ordering check, matching the same columns in
        /// TerminalFrameUsage.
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

        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }
    }
}
