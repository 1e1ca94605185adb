/*
 * Maps rows of the CALTETIXProfile table: a named profile under a switch, with a type code,
 * numeric limits and many separate permission and behaviour flags. Each property wraps a private
 * field, and each setter stores the value and then calls MarkColumnModified with the column name,
 * which matches its Column attribute. The constructor sets only GUID, through its setter, so a
 * fresh profile has a unique key, every flag false and every int zero until assigned. No setter
 * checks one value against another, so any combination of flags is stored exactly as given.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CALTETIXProfile")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXProfile : CairsDBRecord<CALTETIXProfile>
    {
        /// <summary>
        /// Assigning through the property rather than the field means the GUID column is already
        /// marked modified when the constructor returns. With AutoIncrement set to false, this line
        /// is the only source of the key.
        /// </summary>
        public CALTETIXProfile()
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
        /// <summary>
        /// Non-nullable, so every profile row carries a switch key.
        /// </summary>
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _CALTETIX_Profile_Name;
        /// <summary>
        /// Plain text with no length or uniqueness check in the setter.
        /// </summary>
        [Column("CALTETIX_Profile_Name")]
        public string CALTETIX_Profile_Name
        {
            get { return _CALTETIX_Profile_Name; }
            set { _CALTETIX_Profile_Name = value; MarkColumnModified("CALTETIX_Profile_Name"); }
        }

        private int _CALTETIX_Profile_Type;
        /// <summary>
        /// A plain int code that the setter stores unchecked; the class gives no names to its
        /// values.
        /// </summary>
        [Column("CALTETIX_Profile_Type")]
        public int CALTETIX_Profile_Type
        {
            get { return _CALTETIX_Profile_Type; }
            set { _CALTETIX_Profile_Type = value; MarkColumnModified("CALTETIX_Profile_Type"); }
        }

        private bool _CALTETIX_Profile_Calls_Allowed;
        /// <summary>
        /// Independent of the two outside flags below, and the setter does not adjust them. For
        /// example, calls set false while outside calls are set true is stored just as given.
        /// </summary>
        [Column("CALTETIX_Profile_Calls_Allowed")]
        public bool CALTETIX_Profile_Calls_Allowed
        {
            get { return _CALTETIX_Profile_Calls_Allowed; }
            set { _CALTETIX_Profile_Calls_Allowed = value; MarkColumnModified("CALTETIX_Profile_Calls_Allowed"); }
        }

        private bool _CALTETIX_Profile_Outside_Calls_Allowed;
        [Column("CALTETIX_Profile_Outside_Calls_Allowed")]
        public bool CALTETIX_Profile_Outside_Calls_Allowed
        {
            get { return _CALTETIX_Profile_Outside_Calls_Allowed; }
            set { _CALTETIX_Profile_Outside_Calls_Allowed = value; MarkColumnModified("CALTETIX_Profile_Outside_Calls_Allowed"); }
        }

        private bool _CALTETIX_Profile_Outside_Forward_Allowed;
        /// <summary>
        /// Outside forwarding is a separate column from outside calls; turning one off leaves the
        /// other as it was.
        /// </summary>
        [Column("CALTETIX_Profile_Outside_Forward_Allowed")]
        public bool CALTETIX_Profile_Outside_Forward_Allowed
        {
            get { return _CALTETIX_Profile_Outside_Forward_Allowed; }
            set { _CALTETIX_Profile_Outside_Forward_Allowed = value; MarkColumnModified("CALTETIX_Profile_Outside_Forward_Allowed"); }
        }

        private int _CALTETIX_Profile_Max_Number_Active_Calls;
        /// <summary>
        /// An int with no bounds check, so zero or a negative count is written unchanged. A new
        /// profile holds zero here until set.
        /// </summary>
        [Column("CALTETIX_Profile_Max_Number_Active_Calls")]
        public int CALTETIX_Profile_Max_Number_Active_Calls
        {
            get { return _CALTETIX_Profile_Max_Number_Active_Calls; }
            set { _CALTETIX_Profile_Max_Number_Active_Calls = value; MarkColumnModified("CALTETIX_Profile_Max_Number_Active_Calls"); }
        }

        private bool _CALTETIX_Profile_Call_Waiting;
        /// <summary>
        /// Call waiting and CWCID are separate columns; setting one true leaves the other at its
        /// own value.
        /// </summary>
        [Column("CALTETIX_Profile_Call_Waiting")]
        public bool CALTETIX_Profile_Call_Waiting
        {
            get { return _CALTETIX_Profile_Call_Waiting; }
            set { _CALTETIX_Profile_Call_Waiting = value; MarkColumnModified("CALTETIX_Profile_Call_Waiting"); }
        }

        private bool _CALTETIX_Profile_Enable_CWCID;
        [Column("CALTETIX_Profile_Enable_CWCID")]
        public bool CALTETIX_Profile_Enable_CWCID
        {
            get { return _CALTETIX_Profile_Enable_CWCID; }
            set { _CALTETIX_Profile_Enable_CWCID = value; MarkColumnModified("CALTETIX_Profile_Enable_CWCID"); }
        }

        private int _CALTETIX_Profile_Max_Precedence;
        /// <summary>
        /// An int with no range check; no setter ties it to the preemptable flag.
        /// </summary>
        [Column("CALTETIX_Profile_Max_Precedence")]
        public int CALTETIX_Profile_Max_Precedence
        {
            get { return _CALTETIX_Profile_Max_Precedence; }
            set { _CALTETIX_Profile_Max_Precedence = value; MarkColumnModified("CALTETIX_Profile_Max_Precedence"); }
        }

        private bool _CALTETIX_Profile_Preemptable;
        /// <summary>
        /// Preemptable, Hold_Preempted_Calls and Max_Precedence are stored independently, and none
        /// is derived from another.
        /// </summary>
        [Column("CALTETIX_Profile_Preemptable")]
        public bool CALTETIX_Profile_Preemptable
        {
            get { return _CALTETIX_Profile_Preemptable; }
            set { _CALTETIX_Profile_Preemptable = value; MarkColumnModified("CALTETIX_Profile_Preemptable"); }
        }

        private bool _CALTETIX_Profile_DID_Caller_ID;
        /// <summary>
        /// Each flag defaults to false on a new profile.
        /// </summary>
        [Column("CALTETIX_Profile_DID_Caller_ID")]
        public bool CALTETIX_Profile_DID_Caller_ID
        {
            get { return _CALTETIX_Profile_DID_Caller_ID; }
            set { _CALTETIX_Profile_DID_Caller_ID = value; MarkColumnModified("CALTETIX_Profile_DID_Caller_ID"); }
        }

        private bool _CALTETIX_Profile_Hold_Preempted_Calls;
        [Column("CALTETIX_Profile_Hold_Preempted_Calls")]
        public bool CALTETIX_Profile_Hold_Preempted_Calls
        {
            get { return _CALTETIX_Profile_Hold_Preempted_Calls; }
            set { _CALTETIX_Profile_Hold_Preempted_Calls = value; MarkColumnModified("CALTETIX_Profile_Hold_Preempted_Calls"); }
        }

        private int _CALTETIX_Profile_Monitor_Call_Details;
        /// <summary>
        /// An int rather than a bool, so this column holds a code, not an on/off value. The setter
        /// accepts any int.
        /// </summary>
        [Column("CALTETIX_Profile_Monitor_Call_Details")]
        public int CALTETIX_Profile_Monitor_Call_Details
        {
            get { return _CALTETIX_Profile_Monitor_Call_Details; }
            set { _CALTETIX_Profile_Monitor_Call_Details = value; MarkColumnModified("CALTETIX_Profile_Monitor_Call_Details"); }
        }

        private bool _CALTETIX_Profile_Video_Allowed;
        /// <summary>
        /// Video and conference control are separate flags with no link between them in this class.
        /// </summary>
        [Column("CALTETIX_Profile_Video_Allowed")]
        public bool CALTETIX_Profile_Video_Allowed
        {
            get { return _CALTETIX_Profile_Video_Allowed; }
            set { _CALTETIX_Profile_Video_Allowed = value; MarkColumnModified("CALTETIX_Profile_Video_Allowed"); }
        }

        private bool _CALTETIX_Profile_Conf_Control_Allowed;
        [Column("CALTETIX_Profile_Conf_Control_Allowed")]
        public bool CALTETIX_Profile_Conf_Control_Allowed
        {
            get { return _CALTETIX_Profile_Conf_Control_Allowed; }
            set { _CALTETIX_Profile_Conf_Control_Allowed = value; MarkColumnModified("CALTETIX_Profile_Conf_Control_Allowed"); }
        }

        private bool _CALTETIX_Profile_Receive_Intercom_Calls;
        /// <summary>
        /// Stored on its own; no other property reads it.
        /// </summary>
        [Column("CALTETIX_Profile_Receive_Intercom_Calls")]
        public bool CALTETIX_Profile_Receive_Intercom_Calls
        {
            get { return _CALTETIX_Profile_Receive_Intercom_Calls; }
            set { _CALTETIX_Profile_Receive_Intercom_Calls = value; MarkColumnModified("CALTETIX_Profile_Receive_Intercom_Calls"); }
        }

        private bool _CALTETIX_Profile_Record_Allowed;
        /// <summary>
        /// Record and playback permissions are separate columns, so either can be allowed without
        /// the other.
        /// </summary>
        [Column("CALTETIX_Profile_Record_Allowed")]
        public bool CALTETIX_Profile_Record_Allowed
        {
            get { return _CALTETIX_Profile_Record_Allowed; }
            set { _CALTETIX_Profile_Record_Allowed = value; MarkColumnModified("CALTETIX_Profile_Record_Allowed"); }
        }

        private bool _CALTETIX_Profile_Playback_Allowed;
        [Column("CALTETIX_Profile_Playback_Allowed")]
        public bool CALTETIX_Profile_Playback_Allowed
        {
            get { return _CALTETIX_Profile_Playback_Allowed; }
            set { _CALTETIX_Profile_Playback_Allowed = value; MarkColumnModified("CALTETIX_Profile_Playback_Allowed"); }
        }

        private bool _CALTETIX_Profile_Provide_Recording_Indication;
        /// <summary>
        /// Stored apart from the record permission, so turning recording off does not clear this
        /// flag.
        /// </summary>
        [Column("CALTETIX_Profile_Provide_Recording_Indication")]
        public bool CALTETIX_Profile_Provide_Recording_Indication
        {
            get { return _CALTETIX_Profile_Provide_Recording_Indication; }
            set { _CALTETIX_Profile_Provide_Recording_Indication = value; MarkColumnModified("CALTETIX_Profile_Provide_Recording_Indication"); }
        }
    }
}
