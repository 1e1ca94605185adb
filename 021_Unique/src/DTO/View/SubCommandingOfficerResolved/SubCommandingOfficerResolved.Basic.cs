namespace Unique.DTO.View.SubCommandingOfficerResolved {
    using System;
    using System.Linq;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.DTO;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.Lib.NPoco;
    using scn = SchemaName;
    using rfl = Unique.Utilities.DTO.Reflection;
    using npc = Unique.Lib.NPoco;

    /// <summary>
    /// TableOrView and TableName both name the view, and they must stay equal to each other and to
    /// SchemaName.TableOrViewName(). Serializable covers the backing field of every auto-property.
    /// Adding a property of a type that cannot be serialized therefore breaks serialization of the
    /// whole record.
    /// </summary>
    [System.Serializable]
    [TableOrView("SubCommandingOfficerResolved")]
    [TableName("SubCommandingOfficerResolved")]
    [ExplicitColumns()]
    public class DTOBasic : IDTOBase, GUIDField {
        /// <summary>
        /// Each property carries two column attributes. npc.Column is for NPoco, which maps only
        /// properties marked this way because of ExplicitColumns. rfl.Column is for the reflection
        /// utilities. A property with only one of them is seen by one layer and not the other, and
        /// the two strings must match each other and the SchemaName literal.
        /// </summary>
        [rfl.Column("GUID")]
        [npc.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// GUID and SiteGUID are non-nullable Guid, unlike OrganizationGUID below, so they have no
        /// null state. A record that was never filled holds the type's default instead. The same
        /// applies to the byte, bool and DateTime properties without a question mark.
        /// </summary>
        [rfl.Column("SiteGUID")]
        [npc.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }

        /// <summary>
        /// This property is nullable, so a NULL in the view reaches the caller as null rather than
        /// as a default value.
        /// </summary>
        [rfl.Column("OrganizationGUID")]
        [npc.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        [rfl.Column("Authorized")]
        [npc.Column("Authorized")]
        public bool? Authorized { get; set; }

        /// <summary>
        /// System Field. Is the user account enabled/disabled in this system
        /// </summary>
        [rfl.Column("Disabled")]
        [npc.Column("Disabled")]
        public bool? Disabled { get; set; }

        /// <summary>
        /// This is subscriber&#x27;s last name.
        /// </summary>
        [rfl.Column("Last_Name")]
        [npc.Column("Last_Name")]
        public string LastName { get; set; }

        /// <summary>
        /// This is subscriber&#x27;s first name.
        /// </summary>
        [rfl.Column("First_Name")]
        [npc.Column("First_Name")]
        public string FirstName { get; set; }

        /// <summary>
        /// This is subscriber&#x27;s middle name or middle initial.
        /// </summary>
        [rfl.Column("Middle_Name")]
        [npc.Column("Middle_Name")]
        public string MiddleName { get; set; }

        /// <summary>
        /// This is subscriber&#x27;s job description or title.
        /// </summary>
        [rfl.Column("Job_Description")]
        [npc.Column("Job_Description")]
        public string JobDescription { get; set; }

        /// <summary>
        /// This is subscriber&#x27;s sub number. Alt_Sub_Number may be of format alpha or alpha numeric and can be standardized per enterprise usage.
        /// </summary>
        [rfl.Column("Alt_Sub_Number")]
        [npc.Column("Alt_Sub_Number")]
        public string AltSubNumber { get; set; }

        /// <summary>
        /// This is subscriber&#x27;s rank.
        /// </summary>
        [rfl.Column("Rank")]
        [npc.Column("Rank")]
        public string Rank { get; set; }

        /// <summary>
        /// This is subscriber&#x27;s branch.
        /// </summary>
        [rfl.Column("Branch")]
        [npc.Column("Branch")]
        public string Branch { get; set; }

        /// <summary>
        /// This is subscriber&#x27;s grade.
        /// </summary>
        [rfl.Column("Grade")]
        [npc.Column("Grade")]
        public string Grade { get; set; }

        /// <summary>
        /// This is subscriber&#x27;s rate.
        /// </summary>
        [rfl.Column("Rate")]
        [npc.Column("Rate")]
        public string Rate { get; set; }

        /// <summary>
        /// This is Subscriber&#x27;s email address.
        /// </summary>
        [rfl.Column("Email_Address")]
        [npc.Column("Email_Address")]
        public string EmailAddress { get; set; }

        /// <summary>
        /// The GID used to identify Subscriber in the external system.
        /// </summary>
        [rfl.Column("Subscriber_Id")]
        [npc.Column("Subscriber_Id")]
        public string SubscriberId { get; set; }

        /// <summary>
        /// This is Subscriber&#x27;s phone number.
        /// </summary>
        [rfl.Column("Contact_Phone_Number")]
        [npc.Column("Contact_Phone_Number")]
        public string ContactPhoneNumber { get; set; }

        [rfl.Column("ProfileGUID")]
        [npc.Column("ProfileGUID")]
        public Guid? ProfileGUID { get; set; }

        /// <summary>
        /// System Field. This is Subscriber&#x27;s Portal UserName.
        /// </summary>
        [rfl.Column("User_Name")]
        [npc.Column("User_Name")]
        public string UserName { get; set; }

        /// <summary>
        /// System field. Send text messages or emails based on publishing options.
        /// </summary>
        [rfl.Column("Publishing_Option")]
        [npc.Column("Publishing_Option")]
        public byte PublishingOption { get; set; }

        /// <summary>
        /// System Field. Category that subscriber belongs to.
        /// </summary>
        [rfl.Column("Key_Word")]
        [npc.Column("Key_Word")]
        public string KeyWord { get; set; }

        /// <summary>
        /// Tracks when a subscriber was added to the system.
        /// </summary>
        [rfl.Column("DateAdded")]
        [npc.Column("DateAdded")]
        public DateTime DateAdded { get; set; }

        /// <summary>
        /// Tracks where the subscriber was added from. Entries can be made from Manually, Subscriber Import Service, CSV Import
        /// </summary>
        [rfl.Column("AddedFrom")]
        [npc.Column("AddedFrom")]
        public byte? AddedFrom { get; set; }

        /// <summary>
        /// Checks to see if user is an Active Directory entry
        /// </summary>
        [rfl.Column("ActiveDirEntry")]
        [npc.Column("ActiveDirEntry")]
        public bool? ActiveDirEntry { get; set; }

        /// <summary>
        /// This is the navigation column. The Values in this column are the CommandingOfficer&#x27;s SubGUID.
        /// </summary>
        [rfl.Column("CommandingOfficerGUID")]
        [npc.Column("CommandingOfficerGUID")]
        public Guid? CommandingOfficerGUID { get; set; }

        /// <summary>
        /// System Field. Subscriber Types. The option to select a type other than &apos;User&apos; is only available to system administrators.
        /// </summary>
        [rfl.Column("Account_Type")]
        [npc.Column("Account_Type")]
        public byte AccountType { get; set; }

        /// <summary>
        /// System Field. This is Subscriber&#x27;s account password field.
        /// </summary>
        [rfl.Column("Password")]
        [npc.Column("Password")]
        public string Password { get; set; }

        /// <summary>
        /// This is a system field. If flag is set then new password is generated.
        /// </summary>
        [rfl.Column("Password_Reset")]
        [npc.Column("Password_Reset")]
        public bool? PasswordReset { get; set; }

        /// <summary>
        /// Abritrary Comments field that does not impact any system processes.
        /// </summary>
        [rfl.Column("Comments")]
        [npc.Column("Comments")]
        public string Comments { get; set; }

        /// <summary>
        /// Miscellaneous field.
        /// </summary>
        [rfl.Column("Subscriber_Misc_1")]
        [npc.Column("Subscriber_Misc_1")]
        public string SubscriberMisc1 { get; set; }

        /// <summary>
        /// Miscellaneous field.
        /// </summary>
        [rfl.Column("Subscriber_Misc_2")]
        [npc.Column("Subscriber_Misc_2")]
        public string SubscriberMisc2 { get; set; }

        /// <summary>
        /// Miscellaneous field.
        /// </summary>
        [rfl.Column("Subscriber_Misc_3")]
        [npc.Column("Subscriber_Misc_3")]
        public string SubscriberMisc3 { get; set; }

        /// <summary>
        /// Miscellaneous field.
        /// </summary>
        [rfl.Column("Subscriber_Misc_4")]
        [npc.Column("Subscriber_Misc_4")]
        public string SubscriberMisc4 { get; set; }

        /// <summary>
        /// Miscellaneous field.
        /// </summary>
        [rfl.Column("Subscriber_Misc_5")]
        [npc.Column("Subscriber_Misc_5")]
        public string SubscriberMisc5 { get; set; }

        /// <summary>
        /// System Field. The value is set by the system and is equal to 1 if the subscriber is a Super Admin, otherwise it is equal to 0. This field is used by the system to determine portal role and level of access.
        /// </summary>
        [rfl.Column("Is_Portal_Administrator")]
        [npc.Column("Is_Portal_Administrator")]
        public bool IsPortalAdministrator { get; set; }

        /// <summary>
        /// PortalRequest and IsPortalAdministrator are plain bool, so they read as false on a new
        /// record. Only the nullable flags above can express "not set".
        /// </summary>
        [rfl.Column("Portal_Request")]
        [npc.Column("Portal_Request")]
        public bool PortalRequest { get; set; }

        /// <summary>
        /// Metadata uploaded from Systems Administrator to identify which Personnel have access to the system using PKI credentials.  This metadata supports Systems Administrators ability to connect issued credentials to Personnel.  This value will contain the identifier from a X.509 certificate. This field represents the &#x22;Subject&#x22; field from that certificate, or the user&#x27;s name.
        /// </summary>
        [rfl.Column("Certificate_User_Name")]
        [npc.Column("Certificate_User_Name")]
        public string CertificateUserName { get; set; }

        /// <summary>
        /// Metadata uploaded from Systems Administrator to identify which Personnel have access to the system using PKI credentials.  This metadata supports Systems Administrators ability to connect issued credentials to Personnel.  This value will contain the identifier from a X.509 certificate. This field represents the serial number of the certificate.
        /// </summary>
        [rfl.Column("Certificate_Serial_Number")]
        [npc.Column("Certificate_Serial_Number")]
        public string CertificateSerialNumber { get; set; }

        /// <summary>
        /// Metadata uploaded from Systems Administrator to identify which Personnel have access to the system using PKI credentials.  This metadata supports Systems Administrators ability to connect issued credentials to Personnel.  This value will contain the identifier from a X.509 certificate. This field represents the Electronic Data Interchange Personnel Identifier (EDIPI) of information on the certificate.
        /// </summary>
        [rfl.Column("Certificate_EDIPI")]
        [npc.Column("Certificate_EDIPI")]
        public string CertificateEDIPI { get; set; }

        /// <summary>
        /// Metadata uploaded from Systems Administrator to identify which Personnel have access to the system using PKI credentials. The CertificateBytes field represents the raw X.509 certificate file.
        /// </summary>
        [rfl.Column("CertificateBytes")]
        [npc.Column("CertificateBytes")]
        public byte[] CertificateBytes { get; set; }

        /// <summary>
        /// Contains the last date the subscriber was portal logged in. If the subscriber has not logged in, this will be null.
        /// </summary>
        [rfl.Column("Last_Login_Date")]
        [npc.Column("Last_Login_Date")]
        public DateTime? LastLoginDate { get; set; }

        /// <summary>
        /// Contains the last login location of the subscriber.  If the subscriber has not logged in, this will be null.
        /// </summary>
        [rfl.Column("Last_Login_Location")]
        [npc.Column("Last_Login_Location")]
        public string LastLoginLocation { get; set; }

        /// <summary>
        /// Five numbered nullable date columns, matching FnSubscriberDate1 through
        /// FnSubscriberDate5 in SchemaName. Keep the numbering in step with those methods.
        /// </summary>
        [rfl.Column("Subscriber_Date_1")]
        [npc.Column("Subscriber_Date_1")]
        public DateTime? SubscriberDate1 { get; set; }

        [rfl.Column("Subscriber_Date_2")]
        [npc.Column("Subscriber_Date_2")]
        public DateTime? SubscriberDate2 { get; set; }

        [rfl.Column("Subscriber_Date_3")]
        [npc.Column("Subscriber_Date_3")]
        public DateTime? SubscriberDate3 { get; set; }

        [rfl.Column("Subscriber_Date_4")]
        [npc.Column("Subscriber_Date_4")]
        public DateTime? SubscriberDate4 { get; set; }

        [rfl.Column("Subscriber_Date_5")]
        [npc.Column("Subscriber_Date_5")]
        public DateTime? SubscriberDate5 { get; set; }

        /// <summary>
        /// TCOGuidResolved and CommandingOfficerGuidResolved are separate columns from
        /// CommandingOfficerGUID above. Both use "Guid" casing in their attributes; keep that
        /// casing when editing them.
        /// </summary>
        [rfl.Column("TCOGuidResolved")]
        [npc.Column("TCOGuidResolved")]
        public Guid? TCOGuidResolved { get; set; }

        [rfl.Column("CommandingOfficerGuidResolved")]
        [npc.Column("CommandingOfficerGuidResolved")]
        public Guid? CommandingOfficerGuidResolved { get; set; }

        /// <summary>
        /// Method Copy for creating copy of DTO object.
        /// </summary>
        public DTOBasic Copy() {
            // MemberwiseClone makes a shallow copy. Value-type fields are duplicated, and strings
            // cannot be modified in place, so both behave as independent copies. The
            // CertificateBytes array is not duplicated: writing to copy.CertificateBytes[0] also
            // changes the original's bytes. Assigning a new array to either object does not affect
            // the other.
            return (DTOBasic)MemberwiseClone();
        }
    }

    #region DataCommand

    /// <summary>
    /// Query class for handling data query commands
    /// </summary>
    public class Query : CommonQuery<DTOBasic> {
    }
    #endregion
}
