/*
 * Holds per-mailbox call-processing settings from the UM8700MailboxCallProcessor table as a
 * self-keyed record. The constructor assigns a new Guid through the GUID setter, and each setter
 * flags its column through MarkColumnModified. UM8700MailboxGUID ties the settings to a mailbox,
 * and two nullable Guid columns can refer to further mailboxes for a next processor and a
 * fallback. Timeouts and limits use small integer types, so their ranges come from those C# types
 * rather than from checks in the setters.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UM8700MailboxCallProcessor")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UM8700MailboxCallProcessor : CairsDBRecord<UM8700MailboxCallProcessor>
    {
        public UM8700MailboxCallProcessor()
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
        /// Non-nullable and left unset by the constructor, so it has to be assigned explicitly.
        /// </summary>
        private System.Guid _UM8700MailboxGUID;
        [Column("UM8700MailboxGUID")]
        public System.Guid UM8700MailboxGUID
        {
            get { return _UM8700MailboxGUID; }
            set { _UM8700MailboxGUID = value; MarkColumnModified("UM8700MailboxGUID"); }
        }

        /// <summary>
        /// A byte caps the timeout at 255 seconds; a value such as 300 has to be cast, and an
        /// unchecked cast would wrap it to 44.
        /// </summary>
        private byte _Timeout_Seconds;
        [Column("Timeout_Seconds")]
        public byte Timeout_Seconds
        {
            get { return _Timeout_Seconds; }
            set { _Timeout_Seconds = value; MarkColumnModified("Timeout_Seconds"); }
        }

        private bool _Use_Answer_Mode_Call_Processor_Option_Zero;
        [Column("Use_Answer_Mode_Call_Processor_Option_Zero")]
        public bool Use_Answer_Mode_Call_Processor_Option_Zero
        {
            get { return _Use_Answer_Mode_Call_Processor_Option_Zero; }
            set { _Use_Answer_Mode_Call_Processor_Option_Zero = value; MarkColumnModified("Use_Answer_Mode_Call_Processor_Option_Zero"); }
        }

        /// <summary>
        /// Unlike Timeout_Seconds, this limit is an int, so values above 255 seconds, such as 600,
        /// fit without a cast.
        /// </summary>
        private int _Max_Message_Record_Length_Seconds;
        [Column("Max_Message_Record_Length_Seconds")]
        public int Max_Message_Record_Length_Seconds
        {
            get { return _Max_Message_Record_Length_Seconds; }
            set { _Max_Message_Record_Length_Seconds = value; MarkColumnModified("Max_Message_Record_Length_Seconds"); }
        }

        /// <summary>
        /// Null leaves the next call processor mailbox unset; the nullable type lets a row omit it,
        /// unlike the required UM8700MailboxGUID.
        /// </summary>
        private System.Guid? _NextCallProcessorMailboxGUID;
        [Column("NextCallProcessorMailboxGUID")]
        public System.Guid? NextCallProcessorMailboxGUID
        {
            get { return _NextCallProcessorMailboxGUID; }
            set { _NextCallProcessorMailboxGUID = value; MarkColumnModified("NextCallProcessorMailboxGUID"); }
        }

        private bool _Go_To_Answer_Mode_Enabled;
        [Column("Go_To_Answer_Mode_Enabled")]
        public bool Go_To_Answer_Mode_Enabled
        {
            get { return _Go_To_Answer_Mode_Enabled; }
            set { _Go_To_Answer_Mode_Enabled = value; MarkColumnModified("Go_To_Answer_Mode_Enabled"); }
        }

        private bool _Two_Part_Greet_On;
        [Column("Two_Part_Greet_On")]
        public bool Two_Part_Greet_On
        {
            get { return _Two_Part_Greet_On; }
            set { _Two_Part_Greet_On = value; MarkColumnModified("Two_Part_Greet_On"); }
        }

        private bool _Use_Speech_Recognition_Timeout_Rules;
        [Column("Use_Speech_Recognition_Timeout_Rules")]
        public bool Use_Speech_Recognition_Timeout_Rules
        {
            get { return _Use_Speech_Recognition_Timeout_Rules; }
            set { _Use_Speech_Recognition_Timeout_Rules = value; MarkColumnModified("Use_Speech_Recognition_Timeout_Rules"); }
        }

        /// <summary>
        /// Same pattern as NextCallProcessorMailboxGUID: an optional Guid that stays null unless
        /// assigned.
        /// </summary>
        private System.Guid? _NoASRFallbackCallProcessorMailboxGUID;
        [Column("NoASRFallbackCallProcessorMailboxGUID")]
        public System.Guid? NoASRFallbackCallProcessorMailboxGUID
        {
            get { return _NoASRFallbackCallProcessorMailboxGUID; }
            set { _NoASRFallbackCallProcessorMailboxGUID = value; MarkColumnModified("NoASRFallbackCallProcessorMailboxGUID"); }
        }

        private bool _Always_Confirm_Names;
        [Column("Always_Confirm_Names")]
        public bool Always_Confirm_Names
        {
            get { return _Always_Confirm_Names; }
            set { _Always_Confirm_Names = value; MarkColumnModified("Always_Confirm_Names"); }
        }

        /// <summary>
        /// Both speech-recognition maximums are bytes, so each count is limited to 0 through 255
        /// and starts at 0 on a new instance.
        /// </summary>
        private byte _Speech_Recognition_No_Match_Max;
        [Column("Speech_Recognition_No_Match_Max")]
        public byte Speech_Recognition_No_Match_Max
        {
            get { return _Speech_Recognition_No_Match_Max; }
            set { _Speech_Recognition_No_Match_Max = value; MarkColumnModified("Speech_Recognition_No_Match_Max"); }
        }

        private byte _Speech_Recognition_Mismatch_Max;
        [Column("Speech_Recognition_Mismatch_Max")]
        public byte Speech_Recognition_Mismatch_Max
        {
            get { return _Speech_Recognition_Mismatch_Max; }
            set { _Speech_Recognition_Mismatch_Max = value; MarkColumnModified("Speech_Recognition_Mismatch_Max"); }
        }
    }
}
