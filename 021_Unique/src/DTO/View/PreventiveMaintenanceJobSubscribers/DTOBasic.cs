/*
 * Holds one row of the PreventiveMaintenanceJobSubscribers view, pairing each subscriber's
 * account, name and certificate columns with a PreventiveMaintenanceJobGUID. Every property
 * carries matching NPoco and reflection Column attributes, and ExplicitColumns limits NPoco to
 * those properties. There is no version column, so NPoco has no row version to compare on update.
 * Copy gives a shallow copy of a row.
 */
using System;
using Unique.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.PreventiveMaintenanceJobSubscribers
{
	  [Serializable]
	  [TableOrView("PreventiveMaintenanceJobSubscribers")]
	  [TableName("PreventiveMaintenanceJobSubscribers")]
	  [ExplicitColumns()]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
		,Unique.CoreBase.DTO.GUIDField
	  {

			/// <summary>
			/// GUID comes first here, before PreventiveMaintenanceJobGUID; property order in this
			/// class does not affect mapping, which goes by the names in the attributes.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("GUID")]
			[Unique.Lib.NPoco.Column("GUID")]
			public System.Guid GUID { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("PreventiveMaintenanceJobGUID")]
			[Unique.Lib.NPoco.Column("PreventiveMaintenanceJobGUID")]
			public System.Guid PreventiveMaintenanceJobGUID { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Site")]
			[Unique.Lib.NPoco.Column("Site")]
			public string Site { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
			[Unique.Lib.NPoco.Column("Organization_Name")]
			public string OrganizationName { get; set; }

			/// <summary>
			/// Site, Organization_Name and Profile_Name come back as text names rather than GUIDs
			/// in this view.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Profile_Name")]
			[Unique.Lib.NPoco.Column("Profile_Name")]
			public string ProfileName { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Commanding_Officer")]
			[Unique.Lib.NPoco.Column("Commanding_Officer")]
			public string CommandingOfficer { get; set; }

			/// <summary>
			/// AccountType, PublishingOption and the nullable AddedFrom are raw byte codes; no enum
			/// is attached here, so any meaning lies with their callers.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Account_Type")]
			[Unique.Lib.NPoco.Column("Account_Type")]
			public byte AccountType { get; set; }

			/// <summary>
			/// Several flags are nullable bools (ActiveDirEntry, Authorized, Disabled,
			/// PasswordReset) and can be null, so code must handle three states;
			/// IsPortalAdministrator and PortalRequest are plain bools.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("ActiveDirEntry")]
			[Unique.Lib.NPoco.Column("ActiveDirEntry")]
			public System.Nullable<bool> ActiveDirEntry { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("AddedFrom")]
			[Unique.Lib.NPoco.Column("AddedFrom")]
			public System.Nullable<byte> AddedFrom { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Alt_Sub_Number")]
			[Unique.Lib.NPoco.Column("Alt_Sub_Number")]
			public string AltSubNumber { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Authorized")]
			[Unique.Lib.NPoco.Column("Authorized")]
			public System.Nullable<bool> Authorized { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Branch")]
			[Unique.Lib.NPoco.Column("Branch")]
			public string Branch { get; set; }

			/// <summary>
			/// CertificateBytes is an array, the one reference type here whose contents can change
			/// after load; see Copy for how it is shared.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("CertificateBytes")]
			[Unique.Lib.NPoco.Column("CertificateBytes")]
			public byte[] CertificateBytes { get; set; }

			/// <summary>
			/// CertificateEDIPI, CertificateSerialNumber and CertificateUserName are strings beside
			/// the raw CertificateBytes; nothing here derives them from the bytes or checks that
			/// they agree.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Certificate_EDIPI")]
			[Unique.Lib.NPoco.Column("Certificate_EDIPI")]
			public string CertificateEDIPI { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Certificate_Serial_Number")]
			[Unique.Lib.NPoco.Column("Certificate_Serial_Number")]
			public string CertificateSerialNumber { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Certificate_User_Name")]
			[Unique.Lib.NPoco.Column("Certificate_User_Name")]
			public string CertificateUserName { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Comments")]
			[Unique.Lib.NPoco.Column("Comments")]
			public string Comments { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Contact_Phone_Number")]
			[Unique.Lib.NPoco.Column("Contact_Phone_Number")]
			public string ContactPhoneNumber { get; set; }

			/// <summary>
			/// DateAdded is a plain DateTime, while LastLoginDate further down is nullable, so only
			/// LastLoginDate can be null.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("DateAdded")]
			[Unique.Lib.NPoco.Column("DateAdded")]
			public System.DateTime DateAdded { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Disabled")]
			[Unique.Lib.NPoco.Column("Disabled")]
			public System.Nullable<bool> Disabled { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Email_Address")]
			[Unique.Lib.NPoco.Column("Email_Address")]
			public string EmailAddress { get; set; }

			/// <summary>
			/// First, middle and last names are separate columns; no full-name property joins them
			/// here.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("First_Name")]
			[Unique.Lib.NPoco.Column("First_Name")]
			public string FirstName { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Middle_Name")]
			[Unique.Lib.NPoco.Column("Middle_Name")]
			public string MiddleName { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Last_Name")]
			[Unique.Lib.NPoco.Column("Last_Name")]
			public string LastName { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Grade")]
			[Unique.Lib.NPoco.Column("Grade")]
			public string Grade { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Is_Portal_Administrator")]
			[Unique.Lib.NPoco.Column("Is_Portal_Administrator")]
			public bool IsPortalAdministrator { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Job_Description")]
			[Unique.Lib.NPoco.Column("Job_Description")]
			public string JobDescription { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Last_Login_Date")]
			[Unique.Lib.NPoco.Column("Last_Login_Date")]
			public System.Nullable<System.DateTime> LastLoginDate { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Last_Login_Location")]
			[Unique.Lib.NPoco.Column("Last_Login_Location")]
			public string LastLoginLocation { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Password_Reset")]
			[Unique.Lib.NPoco.Column("Password_Reset")]
			public System.Nullable<bool> PasswordReset { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Portal_Request")]
			[Unique.Lib.NPoco.Column("Portal_Request")]
			public bool PortalRequest { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Publishing_Option")]
			[Unique.Lib.NPoco.Column("Publishing_Option")]
			public byte PublishingOption { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Rank")]
			[Unique.Lib.NPoco.Column("Rank")]
			public string Rank { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Rate")]
			[Unique.Lib.NPoco.Column("Rate")]
			public string Rate { get; set; }

			/// <summary>
			/// Subscriber_Misc_1 to Subscriber_Misc_5 are five separate string properties with no
			/// indexer, so code choosing one by number must name it.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Subscriber_Misc_1")]
			[Unique.Lib.NPoco.Column("Subscriber_Misc_1")]
			public string SubscriberMisc1 { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Subscriber_Misc_2")]
			[Unique.Lib.NPoco.Column("Subscriber_Misc_2")]
			public string SubscriberMisc2 { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Subscriber_Misc_3")]
			[Unique.Lib.NPoco.Column("Subscriber_Misc_3")]
			public string SubscriberMisc3 { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Subscriber_Misc_4")]
			[Unique.Lib.NPoco.Column("Subscriber_Misc_4")]
			public string SubscriberMisc4 { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Subscriber_Misc_5")]
			[Unique.Lib.NPoco.Column("Subscriber_Misc_5")]
			public string SubscriberMisc5 { get; set; }

			/// <summary>
			/// UserName is separate from CertificateUserName above; each maps its own column.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("User_Name")]
			[Unique.Lib.NPoco.Column("User_Name")]
			public string UserName { get; set; }
    
        /// <summary>
        /// MemberwiseClone is shallow: strings, Guids and values are copied, but CertificateBytes
        /// stays the same array, so changing its bytes in the copy also changes the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
