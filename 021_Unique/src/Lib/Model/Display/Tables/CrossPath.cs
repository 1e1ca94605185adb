/*
 * Maps one row of CrossPath, which places a connection path at a Position on a cross terminal. The
 * row also has a required MultipleGUID and optional InMultipleGUID, MultiChannelGUID and
 * PathUsageGUID. GUID is a primary key supplied by the code, so the constructor creates one, and
 * each setter stores its value and then reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CrossPath")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CrossPath : CairsDBRecord<CrossPath>
    {
        /// <summary>
        /// Creates the key through the property so it is reported as modified from the start; any
        /// value assigned afterwards replaces it.
        /// </summary>
        public CrossPath()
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

        /// <summary>
        /// CrossConnectGUID, CrossTerminalGUID and ConnectionPathGUID are all non-nullable, so a
        /// new CrossPath holds Guid.Empty in each until they are assigned.
        /// </summary>
        private System.Guid _CrossConnectGUID;
        [Column("CrossConnectGUID")]
        public System.Guid CrossConnectGUID
        {
            get { return _CrossConnectGUID; }
            set { _CrossConnectGUID = value; MarkColumnModified("CrossConnectGUID"); }
        }

        private System.Guid _CrossTerminalGUID;
        [Column("CrossTerminalGUID")]
        public System.Guid CrossTerminalGUID
        {
            get { return _CrossTerminalGUID; }
            set { _CrossTerminalGUID = value; MarkColumnModified("CrossTerminalGUID"); }
        }

        private System.Guid _ConnectionPathGUID;
        [Column("ConnectionPathGUID")]
        public System.Guid ConnectionPathGUID
        {
            get { return _ConnectionPathGUID; }
            set { _ConnectionPathGUID = value; MarkColumnModified("ConnectionPathGUID"); }
        }

        /// <summary>
        /// MultipleGUID always holds a Guid, whereas InMultipleGUID below is nullable and may be
        /// absent.
        /// </summary>
        private System.Guid _MultipleGUID;
        [Column("MultipleGUID")]
        public System.Guid MultipleGUID
        {
            get { return _MultipleGUID; }
            set { _MultipleGUID = value; MarkColumnModified("MultipleGUID"); }
        }

        private System.Guid? _InMultipleGUID;
        [Column("InMultipleGUID")]
        public System.Guid? InMultipleGUID
        {
            get { return _InMultipleGUID; }
            set { _InMultipleGUID = value; MarkColumnModified("InMultipleGUID"); }
        }

        /// <summary>
        /// Non-nullable short, matching Position in CrossTerminal and ConnectivityPathList; it is 0
        /// until set.
        /// </summary>
        private short _Position;
        [Column("Position")]
        public short Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }

        /// <summary>
        /// The last two columns are nullable, so a path row may lack either value; null here is
        /// kept separate from Guid.Empty.
        /// </summary>
        private System.Guid? _MultiChannelGUID;
        [Column("MultiChannelGUID")]
        public System.Guid? MultiChannelGUID
        {
            get { return _MultiChannelGUID; }
            set { _MultiChannelGUID = value; MarkColumnModified("MultiChannelGUID"); }
        }

        private System.Guid? _PathUsageGUID;
        [Column("PathUsageGUID")]
        public System.Guid? PathUsageGUID
        {
            get { return _PathUsageGUID; }
            set { _PathUsageGUID = value; MarkColumnModified("PathUsageGUID"); }
        }
    }
}
