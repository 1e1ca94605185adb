/*
 * Maps one CiscoExtensionMobilityLogin row, pairing a physical set phone with a profile phone,
 * each given both as a CiscoPhone key and as a Cucm-named key, plus current and last user owners
 * and the login time. The constructor generates the row key through the setter, so it starts out
 * reported as modified, and every setter reports its column name to MarkColumnModified. Users
 * appear twice, as nullable Guids and as strings named CucmGuidString, which the class neither
 * parses nor cross-checks against each other.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoExtensionMobilityLogin")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoExtensionMobilityLogin : CairsDBRecord<CiscoExtensionMobilityLogin>
    {
        public CiscoExtensionMobilityLogin()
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

        /// <summary>
        /// The four phone keys are non-nullable, so a row holds a value for each of them; only the
        /// user columns and the date may be null.
        /// </summary>
        private System.Guid _PhysicalSetCiscoPhoneGuid;
        [Column("PhysicalSetCiscoPhoneGuid")]
        public System.Guid PhysicalSetCiscoPhoneGuid
        {
            get { return _PhysicalSetCiscoPhoneGuid; }
            set { _PhysicalSetCiscoPhoneGuid = value; MarkColumnModified("PhysicalSetCiscoPhoneGuid"); }
        }

        private System.Guid _ProfileCiscoPhoneGuid;
        [Column("ProfileCiscoPhoneGuid")]
        public System.Guid ProfileCiscoPhoneGuid
        {
            get { return _ProfileCiscoPhoneGuid; }
            set { _ProfileCiscoPhoneGuid = value; MarkColumnModified("ProfileCiscoPhoneGuid"); }
        }

        private System.Guid _ProfileCucmGuid;
        [Column("ProfileCucmGuid")]
        public System.Guid ProfileCucmGuid
        {
            get { return _ProfileCucmGuid; }
            set { _ProfileCucmGuid = value; MarkColumnModified("ProfileCucmGuid"); }
        }

        private System.Guid _PhysicalSetCucmGuid;
        [Column("PhysicalSetCucmGuid")]
        public System.Guid PhysicalSetCucmGuid
        {
            get { return _PhysicalSetCucmGuid; }
            set { _PhysicalSetCucmGuid = value; MarkColumnModified("PhysicalSetCucmGuid"); }
        }

        /// <summary>
        /// Null means no owning user is set; LastUserOwnerGuid below behaves the same way.
        /// </summary>
        private System.Guid? _CurrentUserOwnerGuid;
        [Column("CurrentUserOwnerGuid")]
        public System.Guid? CurrentUserOwnerGuid
        {
            get { return _CurrentUserOwnerGuid; }
            set { _CurrentUserOwnerGuid = value; MarkColumnModified("CurrentUserOwnerGuid"); }
        }

        private System.Guid? _LastUserOwnerGuid;
        [Column("LastUserOwnerGuid")]
        public System.Guid? LastUserOwnerGuid
        {
            get { return _LastUserOwnerGuid; }
            set { _LastUserOwnerGuid = value; MarkColumnModified("LastUserOwnerGuid"); }
        }

        /// <summary>
        /// Held as a string, not a Guid, so no parsing happens on assignment and text in any format
        /// is accepted.
        /// </summary>
        private string _CurrentUserCucmGuidString;
        [Column("CurrentUserCucmGuidString")]
        public string CurrentUserCucmGuidString
        {
            get { return _CurrentUserCucmGuidString; }
            set { _CurrentUserCucmGuidString = value; MarkColumnModified("CurrentUserCucmGuidString"); }
        }

        private string _LastUserCucmGuidString;
        [Column("LastUserCucmGuidString")]
        public string LastUserCucmGuidString
        {
            get { return _LastUserCucmGuidString; }
            set { _LastUserCucmGuidString = value; MarkColumnModified("LastUserCucmGuidString"); }
        }

        /// <summary>
        /// Nullable; the DateTime kind and time zone are not normalised by this class.
        /// </summary>
        private System.DateTime? _LoginDate;
        [Column("LoginDate")]
        public System.DateTime? LoginDate
        {
            get { return _LoginDate; }
            set { _LoginDate = value; MarkColumnModified("LoginDate"); }
        }
    }
}
