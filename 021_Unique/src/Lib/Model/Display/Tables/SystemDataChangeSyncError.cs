/*
 * Maps one row of the SystemDataChangeSyncError table onto an object. With ExplicitColumns, only
 * the properties marked Column are mapped. Each setter passes its column name to
 * MarkColumnModified from the CairsDBRecord base, so changes are tracked column by column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SystemDataChangeSyncError")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SystemDataChangeSyncError : CairsDBRecord<SystemDataChangeSyncError>
    {
        /// <summary>
        /// AutoIncrement is false, so the database does not supply the key. Each new instance gets
        /// a fresh GUID here, and because the value goes through the setter, the GUID column starts
        /// out marked as modified.
        /// </summary>
        public SystemDataChangeSyncError()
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

        private System.Guid _SystemDataChangeGUID;
        [Column("SystemDataChangeGUID")]
        public System.Guid SystemDataChangeGUID
        {
            get { return _SystemDataChangeGUID; }
            set { _SystemDataChangeGUID = value; MarkColumnModified("SystemDataChangeGUID"); }
        }

        private System.DateTime _Error_Date_and_Time;
        [Column("Error_Date_and_Time")]
        public System.DateTime Error_Date_and_Time
        {
            get { return _Error_Date_and_Time; }
            set { _Error_Date_and_Time = value; MarkColumnModified("Error_Date_and_Time"); }
        }

        /// <summary>
        /// This is a plain bool, so a new record reads false until it is set.
        /// </summary>
        private bool _Is_Critical_Failure;
        [Column("Is_Critical_Failure")]
        public bool Is_Critical_Failure
        {
            get { return _Is_Critical_Failure; }
            set { _Is_Critical_Failure = value; MarkColumnModified("Is_Critical_Failure"); }
        }

        private System.Guid _ServiceExceptionLogGUID;
        [Column("ServiceExceptionLogGUID")]
        public System.Guid ServiceExceptionLogGUID
        {
            get { return _ServiceExceptionLogGUID; }
            set { _ServiceExceptionLogGUID = value; MarkColumnModified("ServiceExceptionLogGUID"); }
        }
    }
}
