/*
 * Maps rows of UserActivityLogConversionTaskDetail, keyed by a GUID that the constructor generates
 * because the key does not auto-increment. Each instance holds a required Guid column named
 * UserActivityLogConversionTaskGUID, a required start time, and several nullable fields: end time,
 * processed and pending counts, last status and a message. Setters write the backing field first
 * and then call MarkColumnModified with the column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UserActivityLogConversionTaskDetail")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserActivityLogConversionTaskDetail : CairsDBRecord<UserActivityLogConversionTaskDetail>
    {
        /// <summary>
        /// Only GUID is filled here. UserActivityLogConversionTaskGUID and Process_Start_Date keep
        /// their type defaults until a caller assigns them.
        /// </summary>
        public UserActivityLogConversionTaskDetail()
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
        /// A non-nullable Guid with no constructor value, so callers must set it before saving.
        /// </summary>
        private System.Guid _UserActivityLogConversionTaskGUID;
        [Column("UserActivityLogConversionTaskGUID")]
        public System.Guid UserActivityLogConversionTaskGUID
        {
            get { return _UserActivityLogConversionTaskGUID; }
            set { _UserActivityLogConversionTaskGUID = value; MarkColumnModified("UserActivityLogConversionTaskGUID"); }
        }

        /// <summary>
        /// Process_Start_Date cannot be null and reads default(DateTime) if never set.
        /// Process_End_Date below is nullable, so an unset end time is null rather than a default
        /// date.
        /// </summary>
        private System.DateTime _Process_Start_Date;
        [Column("Process_Start_Date")]
        public System.DateTime Process_Start_Date
        {
            get { return _Process_Start_Date; }
            set { _Process_Start_Date = value; MarkColumnModified("Process_Start_Date"); }
        }

        private System.DateTime? _Process_End_Date;
        [Column("Process_End_Date")]
        public System.DateTime? Process_End_Date
        {
            get { return _Process_End_Date; }
            set { _Process_End_Date = value; MarkColumnModified("Process_End_Date"); }
        }

        /// <summary>
        /// Both counts are int?, keeping null apart from 0. Adding them with + gives null if either
        /// is null: 40 + null is null.
        /// </summary>
        private int? _Records_Processed;
        [Column("Records_Processed")]
        public int? Records_Processed
        {
            get { return _Records_Processed; }
            set { _Records_Processed = value; MarkColumnModified("Records_Processed"); }
        }

        private int? _Records_Pending;
        [Column("Records_Pending")]
        public int? Records_Pending
        {
            get { return _Records_Pending; }
            set { _Records_Pending = value; MarkColumnModified("Records_Pending"); }
        }

        /// <summary>
        /// Last_Status is a nullable byte, so it can hold 0 to 255 or no value.
        /// </summary>
        private byte? _Last_Status;
        [Column("Last_Status")]
        public byte? Last_Status
        {
            get { return _Last_Status; }
            set { _Last_Status = value; MarkColumnModified("Last_Status"); }
        }

        /// <summary>
        /// The message is stored as given, with no length check or trimming in the setter.
        /// </summary>
        private string _Status_Message;
        [Column("Status_Message")]
        public string Status_Message
        {
            get { return _Status_Message; }
            set { _Status_Message = value; MarkColumnModified("Status_Message"); }
        }
    }
}
