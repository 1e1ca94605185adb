/*
 * Maps one row of SwitchSyncImportLog for a switch, holding a byte SyncType, the Date_Time, the
 * User_Name and the DataImported text. The constructor generates the GUID key, and each setter
 * reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncImportLog")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncImportLog : CairsDBRecord<SwitchSyncImportLog>
    {
        public SwitchSyncImportLog()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private byte _SyncType;
        [Column("SyncType")]
        public byte SyncType
        {
            get { return _SyncType; }
            set { _SyncType = value; MarkColumnModified("SyncType"); }
        }

        /// <summary>
        /// Date_Time is not nullable and the constructor does not fill it in, so a caller that
        /// never sets it keeps DateTime.MinValue.
        /// </summary>
        private System.DateTime _Date_Time;
        [Column("Date_Time")]
        public System.DateTime Date_Time
        {
            get { return _Date_Time; }
            set { _Date_Time = value; MarkColumnModified("Date_Time"); }
        }

        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        /// <summary>
        /// DataImported is a single string of any length, and no size check is applied before it is
        /// stored.
        /// </summary>
        private string _DataImported;
        [Column("DataImported")]
        public string DataImported
        {
            get { return _DataImported; }
            set { _DataImported = value; MarkColumnModified("DataImported"); }
        }
    }
}
