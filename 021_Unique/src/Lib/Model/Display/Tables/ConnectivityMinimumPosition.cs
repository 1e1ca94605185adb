/*
 * Holds one row of the ConnectivityMinimumPosition table: a GUID and two nullable short positions,
 * each setter storing its value and then passing its column name to MarkColumnModified. No
 * constructor or PrimaryKey attribute is declared, so GUID stays Guid.Empty until something
 * assigns it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConnectivityMinimumPosition")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityMinimumPosition : CairsDBRecord<ConnectivityMinimumPosition>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Nullable, so a NULL column maps to null rather than 0; short limits a value to
        /// -32768..32767.
        /// </summary>
        private short? _FirstTerminalPosition;
        [Column("FirstTerminalPosition")]
        public short? FirstTerminalPosition
        {
            get { return _FirstTerminalPosition; }
            set { _FirstTerminalPosition = value; MarkColumnModified("FirstTerminalPosition"); }
        }

        private short? _FirstPathPosition;
        [Column("FirstPathPosition")]
        public short? FirstPathPosition
        {
            get { return _FirstPathPosition; }
            set { _FirstPathPosition = value; MarkColumnModified("FirstPathPosition"); }
        }
    }
}
