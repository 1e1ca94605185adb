/*
 * Holds one row of ConnectivityImportDetail, which ties a cross-connect to site, building,
 * terminal and connection names, a path number and position, a channel, a path-usage GUID, and an
 * import status with notes. Each setter stores into its private field, then calls
 * MarkColumnModified with the same string as the property's Column attribute. Apart from GUID and
 * CrossConnectGUID, every number and GUID column is nullable, so those properties can hold null
 * where the two GUIDs cannot.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns limits NPoco mapping to [Column] members, so a property added without that
    /// attribute is left out of reads and writes for this table.
    /// </summary>
    [Serializable]
    [TableName("ConnectivityImportDetail")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityImportDetail : CairsDBRecord<ConnectivityImportDetail>
    {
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

        private string _Cross_Site;
        [Column("Cross_Site")]
        public string Cross_Site
        {
            get { return _Cross_Site; }
            set { _Cross_Site = value; MarkColumnModified("Cross_Site"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private string _Terminal_Name;
        [Column("Terminal_Name")]
        public string Terminal_Name
        {
            get { return _Terminal_Name; }
            set { _Terminal_Name = value; MarkColumnModified("Terminal_Name"); }
        }

        private string _Connection_Name;
        [Column("Connection_Name")]
        public string Connection_Name
        {
            get { return _Connection_Name; }
            set { _Connection_Name = value; MarkColumnModified("Connection_Name"); }
        }

        private int? _Path_Number;
        [Column("Path_Number")]
        public int? Path_Number
        {
            get { return _Path_Number; }
            set { _Path_Number = value; MarkColumnModified("Path_Number"); }
        }

        private System.Guid? _ConnectionPathGUID;
        [Column("ConnectionPathGUID")]
        public System.Guid? ConnectionPathGUID
        {
            get { return _ConnectionPathGUID; }
            set { _ConnectionPathGUID = value; MarkColumnModified("ConnectionPathGUID"); }
        }

        private int? _Channel_Number;
        [Column("Channel_Number")]
        public int? Channel_Number
        {
            get { return _Channel_Number; }
            set { _Channel_Number = value; MarkColumnModified("Channel_Number"); }
        }

        private System.Guid? _PathUsageGUID;
        /// <summary>
        /// Path usage is kept here as a GUID. ConnectivityImportDetailList and
        /// ConnectivityImportRawDetail carry Path_Usage as a string instead, so values cannot be
        /// copied between these classes directly.
        /// </summary>
        [Column("PathUsageGUID")]
        public System.Guid? PathUsageGUID
        {
            get { return _PathUsageGUID; }
            set { _PathUsageGUID = value; MarkColumnModified("PathUsageGUID"); }
        }

        private byte? _Import_Status;
        /// <summary>
        /// Nullable byte, holding null or 0 to 255. Assigning from an int needs an explicit cast,
        /// which in an unchecked context keeps only the low 8 bits; for example, 300 becomes 44.
        /// </summary>
        [Column("Import_Status")]
        public byte? Import_Status
        {
            get { return _Import_Status; }
            set { _Import_Status = value; MarkColumnModified("Import_Status"); }
        }

        private string _Import_Notes;
        [Column("Import_Notes")]
        public string Import_Notes
        {
            get { return _Import_Notes; }
            set { _Import_Notes = value; MarkColumnModified("Import_Notes"); }
        }

        private int? _Terminal_Position;
        /// <summary>
        /// An int? here, while ConnectivityListView stores Terminal_Position as a non-nullable
        /// short, so moving a value across needs a null check and a cast.
        /// </summary>
        [Column("Terminal_Position")]
        public int? Terminal_Position
        {
            get { return _Terminal_Position; }
            set { _Terminal_Position = value; MarkColumnModified("Terminal_Position"); }
        }

        private int? _Path_Position;
        [Column("Path_Position")]
        public int? Path_Position
        {
            get { return _Path_Position; }
            set { _Path_Position = value; MarkColumnModified("Path_Position"); }
        }
    }
}
