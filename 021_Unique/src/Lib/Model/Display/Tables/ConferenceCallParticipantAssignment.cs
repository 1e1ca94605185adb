/*
 * Maps one row of the ConferenceCallParticipantAssignment table onto an object through NPoco
 * attributes, with each column held in a private field behind a public property. Every setter
 * stores the value and then passes its own column name to the inherited MarkColumnModified, and
 * that includes the assignment made in the constructor. The constructor gives each new instance a
 * fresh GUID key; every other column keeps its type default until it is assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Because of [Serializable], the private backing fields are the state a serialized copy
    /// carries. ExplicitColumns limits mapping to members marked with Column, and AutoIncrement =
    /// false means the key value comes from this object rather than from the database.
    /// </summary>
    [Serializable]
    [TableName("ConferenceCallParticipantAssignment")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ConferenceCallParticipantAssignment : CairsDBRecord<ConferenceCallParticipantAssignment>
    {
        /// <summary>
        /// Assigning through the property rather than the field means GUID is already reported as
        /// modified on a brand-new instance.
        /// </summary>
        public ConferenceCallParticipantAssignment()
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
        /// Non-nullable, so it reads Guid.Empty until set, and no MarkColumnModified call is made
        /// for it before then.
        /// </summary>
        private System.Guid _Conference_Call_Detail_GUID;
        [Column("Conference_Call_Detail_GUID")]
        public System.Guid Conference_Call_Detail_GUID
        {
            get { return _Conference_Call_Detail_GUID; }
            set { _Conference_Call_Detail_GUID = value; MarkColumnModified("Conference_Call_Detail_GUID"); }
        }

        private System.Guid? _ParticipantGUID;
        [Column("ParticipantGUID")]
        public System.Guid? ParticipantGUID
        {
            get { return _ParticipantGUID; }
            set { _ParticipantGUID = value; MarkColumnModified("ParticipantGUID"); }
        }

        /// <summary>
        /// Not_Available and No_Answer are nullable bools, so each has three states: true, false or
        /// unset (null).
        /// </summary>
        private bool? _Not_Available;
        [Column("Not_Available")]
        public bool? Not_Available
        {
            get { return _Not_Available; }
            set { _Not_Available = value; MarkColumnModified("Not_Available"); }
        }

        private bool? _No_Answer;
        [Column("No_Answer")]
        public bool? No_Answer
        {
            get { return _No_Answer; }
            set { _No_Answer = value; MarkColumnModified("No_Answer"); }
        }

        private string _Participant_Name;
        [Column("Participant_Name")]
        public string Participant_Name
        {
            get { return _Participant_Name; }
            set { _Participant_Name = value; MarkColumnModified("Participant_Name"); }
        }

        private string _Participant_Phone_Number;
        [Column("Participant_Phone_Number")]
        public string Participant_Phone_Number
        {
            get { return _Participant_Phone_Number; }
            set { _Participant_Phone_Number = value; MarkColumnModified("Participant_Phone_Number"); }
        }

        private System.DateTime? _Connect_Date_Time;
        [Column("Connect_Date_Time")]
        public System.DateTime? Connect_Date_Time
        {
            get { return _Connect_Date_Time; }
            set { _Connect_Date_Time = value; MarkColumnModified("Connect_Date_Time"); }
        }

        /// <summary>
        /// Connect_Date_Time and UTC_Connect_Date_Time are separate fields, and nothing here
        /// derives one from the other. Setting one leaves the other unchanged.
        /// </summary>
        private System.DateTime? _UTC_Connect_Date_Time;
        [Column("UTC_Connect_Date_Time")]
        public System.DateTime? UTC_Connect_Date_Time
        {
            get { return _UTC_Connect_Date_Time; }
            set { _UTC_Connect_Date_Time = value; MarkColumnModified("UTC_Connect_Date_Time"); }
        }

        private System.Guid? _CallRecordGUID;
        [Column("CallRecordGUID")]
        public System.Guid? CallRecordGUID
        {
            get { return _CallRecordGUID; }
            set { _CallRecordGUID = value; MarkColumnModified("CallRecordGUID"); }
        }
    }
}
