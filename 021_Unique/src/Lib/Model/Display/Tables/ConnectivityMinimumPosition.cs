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

        private Int16? _FirstTerminalPosition;
        [Column("FirstTerminalPosition")]
        public Int16? FirstTerminalPosition
        {
            get { return _FirstTerminalPosition; }
            set { _FirstTerminalPosition = value; MarkColumnModified("FirstTerminalPosition"); }
        }

        private Int16? _FirstPathPosition;
        [Column("FirstPathPosition")]
        public Int16? FirstPathPosition
        {
            get { return _FirstPathPosition; }
            set { _FirstPathPosition = value; MarkColumnModified("FirstPathPosition"); }
        }
    }
}
