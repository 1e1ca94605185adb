/*
 * Maps one row of CrossTerminal, which places a TerminalGUID at a Position within a cross connect.
 * GUID is a code-assigned primary key created in the constructor, and each setter stores its value
 * and then reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CrossTerminal")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CrossTerminal : CairsDBRecord<CrossTerminal>
    {
        /// <summary>
        /// Sets the key through the setter so it is marked on creation; a later assignment replaces
        /// it.
        /// </summary>
        public CrossTerminal()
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

        private System.Guid _CrossConnectGUID;
        [Column("CrossConnectGUID")]
        public System.Guid CrossConnectGUID
        {
            get { return _CrossConnectGUID; }
            set { _CrossConnectGUID = value; MarkColumnModified("CrossConnectGUID"); }
        }

        private System.Guid _TerminalGUID;
        [Column("TerminalGUID")]
        public System.Guid TerminalGUID
        {
            get { return _TerminalGUID; }
            set { _TerminalGUID = value; MarkColumnModified("TerminalGUID"); }
        }

        /// <summary>
        /// Non-nullable short, so it defaults to 0 and allows values from -32768 to 32767.
        /// </summary>
        private short _Position;
        [Column("Position")]
        public short Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }
    }
}
