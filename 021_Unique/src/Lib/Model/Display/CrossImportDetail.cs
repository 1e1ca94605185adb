/*
 * Maps CrossImportDetail rows, each tying one cross connect to a terminal. A row can also carry a
 * connection path and path usage, positions, a channel number, and an import status with notes.
 * CrossConnectGUID and TerminalGUID are required Guid columns, while the path, usage and numeric
 * fields are nullable. Four ForeignKey record properties point at CrossConnect, Terminal,
 * ConnectionPath and PathUsage. As in the other models, each setter stores the value and then
 * names its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [TableName("CrossImportDetail")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    [Serializable]
    public class CrossImportDetail : CairsDBRecord<CrossImportDetail>
    {
        #region Constructor

        public CrossImportDetail()
        {
            this.GUID = Guid.NewGuid();
        }

        #endregion Constructor



        #region Database Columns

        private Guid _GUID;
        [Column]
        public Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private Guid _CrossConnectGUID;
        [Column]
        public Guid CrossConnectGUID
        {
            get { return _CrossConnectGUID; }
            set { _CrossConnectGUID = value; MarkColumnModified("CrossConnectGUID"); }
        }

        private Guid _TerminalGUID;
        [Column]
        public Guid TerminalGUID
        {
            get { return _TerminalGUID; }
            set { _TerminalGUID = value; MarkColumnModified("TerminalGUID"); }
        }

        /// <summary>
        /// A nullable int, so a missing position stays distinct from 0. No range is enforced here.
        /// </summary>
        private int? _Terminal_Position;
        [Column]
        public int? Terminal_Position
        {
            get { return _Terminal_Position; }
            set { _Terminal_Position = value; MarkColumnModified("Terminal_Position"); }
        }

        /// <summary>
        /// ConnectionPathGUID and Path_Position are separate nullable columns, and nothing here
        /// requires one to be set when the other is.
        /// </summary>
        private Guid? _ConnectionPathGUID;
        [Column]
        public Guid? ConnectionPathGUID
        {
            get { return _ConnectionPathGUID; }
            set { _ConnectionPathGUID = value; MarkColumnModified("ConnectionPathGUID"); }
        }

        private int? _Path_Position;
        [Column]
        public int? Path_Position
        {
            get { return _Path_Position; }
            set { _Path_Position = value; MarkColumnModified("Path_Position"); }
        }

        /// <summary>
        /// Nullable with no range check, so a null channel is kept apart from channel 0.
        /// </summary>
        private int? _Channel_Number;
        [Column]
        public int? Channel_Number
        {
            get { return _Channel_Number; }
            set { _Channel_Number = value; MarkColumnModified("Channel_Number"); }
        }

        /// <summary>
        /// Optional, like ConnectionPathGUID, and backed by PathUsageRecord below.
        /// </summary>
        private Guid? _PathUsageGUID;
        [Column]
        public Guid? PathUsageGUID
        {
            get { return _PathUsageGUID; }
            set { _PathUsageGUID = value; MarkColumnModified("PathUsageGUID"); }
        }


        /// <summary>
        /// A nullable byte, so an unset status is null rather than 0. This class defines no status
        /// values.
        /// </summary>
        private byte? _Import_Status;
        [Column]
        public byte? Import_Status
        {
            get { return _Import_Status; }
            set { _Import_Status = value; MarkColumnModified("Import_Status"); }
        }

        /// <summary>
        /// Free text stored as given, which is null until set.
        /// </summary>
        private string _Import_Notes;
        [Column]
        public string Import_Notes
        {
            get { return _Import_Notes; }
            set { _Import_Notes = value; MarkColumnModified("Import_Notes"); }
        }

        #endregion Database Columns

        #region Foreign Records

        /// <summary>
        /// Links back to the CrossConnect model through its GUID key.
        /// </summary>
        [ForeignKey(SourceColumn = "CrossConnectGUID", TargetTable = "CrossConnect", TargetColumn = "GUID")]
        [Ignore]
        public CrossConnect CrossConnectRecord { get; set; }

        [ForeignKey(SourceColumn = "TerminalGUID", TargetTable = "Terminal", TargetColumn = "GUID")]
        [Ignore]
        public Terminal TerminalRecord { get; set; }

        [ForeignKey(SourceColumn = "ConnectionPathGUID", TargetTable = "ConnectionPath", TargetColumn = "GUID")]
        [Ignore]
        public ConnectionPath ConnectionPathRecord { get; set; }

        [ForeignKey(SourceColumn = "PathUsageGUID", TargetTable = "PathUsage", TargetColumn = "GUID")]
        [Ignore]
        public PathUsage PathUsageRecord { get; set; }

        #endregion Foreign Records

    }
}
