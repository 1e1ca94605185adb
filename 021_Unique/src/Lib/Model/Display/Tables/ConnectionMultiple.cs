/*
 * Maps one row of ConnectionMultiple, which ties a ConnectionPathGUID to a TerminalGUID. It can
 * also carry a Binding_Post, and a FrameGUID with row, block and pin numbers. The constructor
 * gives each instance a fresh GUID key. Each setter stores its value and then reports the column
 * name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConnectionMultiple")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionMultiple : CairsDBRecord<ConnectionMultiple>
    {
        public ConnectionMultiple()
        {
            // This is set through the property so the key is marked modified. Because
            // AutoIncrement is off on the PrimaryKey, the key is this value and is not produced by
            // the database.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _ConnectionPathGUID;
        [Column("ConnectionPathGUID")]
        public System.Guid ConnectionPathGUID
        {
            get { return _ConnectionPathGUID; }
            set { _ConnectionPathGUID = value; MarkColumnModified("ConnectionPathGUID"); }
        }

        private System.Guid _TerminalGUID;
        [Column("TerminalGUID")]
        public System.Guid TerminalGUID
        {
            get { return _TerminalGUID; }
            set { _TerminalGUID = value; MarkColumnModified("TerminalGUID"); }
        }

        /// <summary>
        /// Binding_Post is an int? while the frame fields below are short?, so each can be null
        /// independently of the others.
        /// </summary>
        private int? _Binding_Post;
        [Column("Binding_Post")]
        public int? Binding_Post
        {
            get { return _Binding_Post; }
            set { _Binding_Post = value; MarkColumnModified("Binding_Post"); }
        }

        private System.Guid? _FrameGUID;
        [Column("FrameGUID")]
        public System.Guid? FrameGUID
        {
            get { return _FrameGUID; }
            set { _FrameGUID = value; MarkColumnModified("FrameGUID"); }
        }

        /// <summary>
        /// Row_Number, Block_Number and Pin_Number are short?, which limits each to the range
        /// -32768 through 32767 when set.
        /// </summary>
        private short? _Row_Number;
        [Column("Row_Number")]
        public short? Row_Number
        {
            get { return _Row_Number; }
            set { _Row_Number = value; MarkColumnModified("Row_Number"); }
        }

        private short? _Block_Number;
        [Column("Block_Number")]
        public short? Block_Number
        {
            get { return _Block_Number; }
            set { _Block_Number = value; MarkColumnModified("Block_Number"); }
        }

        private short? _Pin_Number;
        [Column("Pin_Number")]
        public short? Pin_Number
        {
            get { return _Pin_Number; }
            set { _Pin_Number = value; MarkColumnModified("Pin_Number"); }
        }
    }
}
