/*
 * Maps one row of CiscoDeviceProfileInformationGroup, a set of per-phone settings keyed by its own
 * GUID and tied to a phone through CiscoPhoneGuid. Most settings are nullable Guid columns named
 * after related records such as the softkey template, locale and DndOptionGuid, plus nullable byte
 * and bool columns, so null stays distinct from any real value. Every setter writes its backing
 * field and then calls MarkColumnModified with the column name, so each assignment is reported,
 * even one that repeats the current value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoDeviceProfileInformationGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoDeviceProfileInformationGroup : CairsDBRecord<CiscoDeviceProfileInformationGroup>
    {
        public CiscoDeviceProfileInformationGroup()
        {
            // The new key is set through the property, so GUID counts as modified before any other
            // property is touched; a row read from the database replaces this value when its own
            // key is mapped in.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _CiscoPhoneGuid;
        /// <summary>
        /// Non-nullable, so every group row carries some phone key; the setter does not check that
        /// such a phone exists.
        /// </summary>
        [Column("CiscoPhoneGuid")]
        public System.Guid CiscoPhoneGuid
        {
            get { return _CiscoPhoneGuid; }
            set { _CiscoPhoneGuid = value; MarkColumnModified("CiscoPhoneGuid"); }
        }

        private string _Device_Profile_Name;
        [Column("Device_Profile_Name")]
        public string Device_Profile_Name
        {
            get { return _Device_Profile_Name; }
            set { _Device_Profile_Name = value; MarkColumnModified("Device_Profile_Name"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// Being nullable lets this and the other Guid? columns hold null when no related record is
        /// set, instead of forcing a made-up key.
        /// </summary>
        private System.Guid? _SoftkeyTemplateGuid;
        [Column("SoftkeyTemplateGuid")]
        public System.Guid? SoftkeyTemplateGuid
        {
            get { return _SoftkeyTemplateGuid; }
            set { _SoftkeyTemplateGuid = value; MarkColumnModified("SoftkeyTemplateGuid"); }
        }

        private System.Guid? _UserHoldMohAudioSourceGuid;
        [Column("UserHoldMohAudioSourceGuid")]
        public System.Guid? UserHoldMohAudioSourceGuid
        {
            get { return _UserHoldMohAudioSourceGuid; }
            set { _UserHoldMohAudioSourceGuid = value; MarkColumnModified("UserHoldMohAudioSourceGuid"); }
        }

        private System.Guid? _UserLocaleGuid;
        [Column("UserLocaleGuid")]
        public System.Guid? UserLocaleGuid
        {
            get { return _UserLocaleGuid; }
            set { _UserLocaleGuid = value; MarkColumnModified("UserLocaleGuid"); }
        }

        /// <summary>
        /// A nullable byte, so it holds 0 to 255 or null; the class gives no meaning to particular
        /// values.
        /// </summary>
        private byte? _Privacy;
        [Column("Privacy")]
        public byte? Privacy
        {
            get { return _Privacy; }
            set { _Privacy = value; MarkColumnModified("Privacy"); }
        }

        private System.Guid? _SingleButtonBargeGuid;
        [Column("SingleButtonBargeGuid")]
        public System.Guid? SingleButtonBargeGuid
        {
            get { return _SingleButtonBargeGuid; }
            set { _SingleButtonBargeGuid = value; MarkColumnModified("SingleButtonBargeGuid"); }
        }

        /// <summary>
        /// This and the next two flag-like columns are bytes rather than bools, so values other
        /// than 0 and 1 pass through unchanged, unlike Do_Not_Disturb below.
        /// </summary>
        private byte? _Join_Across_Lines;
        [Column("Join_Across_Lines")]
        public byte? Join_Across_Lines
        {
            get { return _Join_Across_Lines; }
            set { _Join_Across_Lines = value; MarkColumnModified("Join_Across_Lines"); }
        }

        private byte? _Always_Use_Prime_Line;
        [Column("Always_Use_Prime_Line")]
        public byte? Always_Use_Prime_Line
        {
            get { return _Always_Use_Prime_Line; }
            set { _Always_Use_Prime_Line = value; MarkColumnModified("Always_Use_Prime_Line"); }
        }

        private byte? _Always_Use_Prime_Line_for_Voice_Message;
        [Column("Always_Use_Prime_Line_for_Voice_Message")]
        public byte? Always_Use_Prime_Line_for_Voice_Message
        {
            get { return _Always_Use_Prime_Line_for_Voice_Message; }
            set { _Always_Use_Prime_Line_for_Voice_Message = value; MarkColumnModified("Always_Use_Prime_Line_for_Voice_Message"); }
        }

        /// <summary>
        /// Three-state: true, false, or null when no setting was read or assigned.
        /// </summary>
        private bool? _Do_Not_Disturb;
        [Column("Do_Not_Disturb")]
        public bool? Do_Not_Disturb
        {
            get { return _Do_Not_Disturb; }
            set { _Do_Not_Disturb = value; MarkColumnModified("Do_Not_Disturb"); }
        }

        /// <summary>
        /// DndOptionGuid, DndIncomingCallAlertGuid and Do_Not_Disturb also appear with the same
        /// column names on CiscoDoNotDisturbGroup; nothing here keeps the two in step.
        /// </summary>
        private System.Guid? _DndOptionGuid;
        [Column("DndOptionGuid")]
        public System.Guid? DndOptionGuid
        {
            get { return _DndOptionGuid; }
            set { _DndOptionGuid = value; MarkColumnModified("DndOptionGuid"); }
        }

        private System.Guid? _DndIncomingCallAlertGuid;
        [Column("DndIncomingCallAlertGuid")]
        public System.Guid? DndIncomingCallAlertGuid
        {
            get { return _DndIncomingCallAlertGuid; }
            set { _DndIncomingCallAlertGuid = value; MarkColumnModified("DndIncomingCallAlertGuid"); }
        }
    }
}
