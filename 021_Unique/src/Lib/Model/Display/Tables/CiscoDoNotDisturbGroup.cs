/*
 * Maps one CiscoDoNotDisturbGroup row, tying a phone by CiscoPhoneGuid to a Do_Not_Disturb flag
 * and two optional keys, DndOptionGuid and DndIncomingCallAlertGuid. The same three columns also
 * appear on CiscoDeviceProfileInformationGroup, and nothing in this class keeps the two in step.
 * Each setter stores its value and reports the column to MarkColumnModified, and the constructor
 * creates the key the same way.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoDoNotDisturbGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoDoNotDisturbGroup : CairsDBRecord<CiscoDoNotDisturbGroup>
    {
        public CiscoDoNotDisturbGroup()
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

        private System.Guid _CiscoPhoneGuid;
        [Column("CiscoPhoneGuid")]
        public System.Guid CiscoPhoneGuid
        {
            get { return _CiscoPhoneGuid; }
            set { _CiscoPhoneGuid = value; MarkColumnModified("CiscoPhoneGuid"); }
        }

        /// <summary>
        /// Nullable, so null is distinct from false and means no value was set or read.
        /// </summary>
        private bool? _Do_Not_Disturb;
        [Column("Do_Not_Disturb")]
        public bool? Do_Not_Disturb
        {
            get { return _Do_Not_Disturb; }
            set { _Do_Not_Disturb = value; MarkColumnModified("Do_Not_Disturb"); }
        }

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
