/*
 * Maps one row of the SubscribersTCOResolved view to an object with one property per column, from
 * GUID through TCOGuidResolved. Each property carries a
 * Unique.Utilities.DTO.Reflection.ColumnAttribute and a Unique.Lib.NPoco.Column with the same
 * column name, so the two mappings agree only while both strings on a property are edited
 * together. Unlike the SubscriberNotesView DTOBasic, the names here are string literals rather
 * than SchemaDef constants. Column names keep the view's underscores, as LastName maps to
 * "Last_Name". Copy returns a shallow duplicate of a row.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.SubscribersTCOResolved
{
	/// <summary>
	/// The class-level attributes name the view twice, as TableOrView and as TableName, and
	/// ExplicitColumns is NPoco's marker that only properties with a Column attribute are mapped;
	/// every property here has one. From GUID to Subscriber_Date_5 the columns follow the same
	/// names and order as the SubscriberManagerAssocList SchemaDef, without its TCOIdentityGUID and
	/// ResourceManagerIdentityGUID, and TCOGuidResolved is added at the end. Non-nullable
	/// properties start at their defaults on a new instance: Guid.Empty for GUID and SiteGUID, 0
	/// for PublishingOption and AccountType, false for IsPortalAdministrator and PortalRequest, and
	/// DateTime.MinValue for DateAdded.
	/// </summary>
	[Serializable]
	[TableOrView("SubscribersTCOResolved")]
	[TableName("SubscribersTCOResolved")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{ 
		/// <summary>
		/// SubscribersTCOResolved.GUID
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.SiteGUID
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
		[Unique.Lib.NPoco.Column("SiteGUID")]
		public Guid SiteGUID { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.OrganizationGUID
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID")]
		[Unique.Lib.NPoco.Column("OrganizationGUID")]
		public Guid? OrganizationGUID { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Authorized
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Authorized")]
		[Unique.Lib.NPoco.Column("Authorized")]
		public bool? Authorized { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Disabled
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Disabled")]
		[Unique.Lib.NPoco.Column("Disabled")]
		public bool? Disabled { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Last_Name
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Last_Name")]
		[Unique.Lib.NPoco.Column("Last_Name")]
		public string LastName { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.First_Name
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("First_Name")]
		[Unique.Lib.NPoco.Column("First_Name")]
		public string FirstName { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Middle_Name
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Middle_Name")]
		[Unique.Lib.NPoco.Column("Middle_Name")]
		public string MiddleName { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Job_Description
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Job_Description")]
		[Unique.Lib.NPoco.Column("Job_Description")]
		public string JobDescription { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Alt_Sub_Number
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Alt_Sub_Number")]
		[Unique.Lib.NPoco.Column("Alt_Sub_Number")]
		public string AltSubNumber { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Rank
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Rank")]
		[Unique.Lib.NPoco.Column("Rank")]
		public string Rank { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Branch
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Branch")]
		[Unique.Lib.NPoco.Column("Branch")]
		public string Branch { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Grade
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Grade")]
		[Unique.Lib.NPoco.Column("Grade")]
		public string Grade { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Rate
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Rate")]
		[Unique.Lib.NPoco.Column("Rate")]
		public string Rate { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Email_Address
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Email_Address")]
		[Unique.Lib.NPoco.Column("Email_Address")]
		public string EmailAddress { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Subscriber_Id
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Subscriber_Id")]
		[Unique.Lib.NPoco.Column("Subscriber_Id")]
		public string SubscriberId { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Contact_Phone_Number
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Contact_Phone_Number")]
		[Unique.Lib.NPoco.Column("Contact_Phone_Number")]
		public string ContactPhoneNumber { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.ProfileGUID
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ProfileGUID")]
		[Unique.Lib.NPoco.Column("ProfileGUID")]
		public Guid? ProfileGUID { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.User_Name
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("User_Name")]
		[Unique.Lib.NPoco.Column("User_Name")]
		public string UserName { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Publishing_Option
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Publishing_Option")]
		[Unique.Lib.NPoco.Column("Publishing_Option")]
		public byte PublishingOption { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Key_Word
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Key_Word")]
		[Unique.Lib.NPoco.Column("Key_Word")]
		public string KeyWord { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.DateAdded
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("DateAdded")]
		[Unique.Lib.NPoco.Column("DateAdded")]
		public DateTime DateAdded { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.AddedFrom
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("AddedFrom")]
		[Unique.Lib.NPoco.Column("AddedFrom")]
		public byte? AddedFrom { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.ActiveDirEntry
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ActiveDirEntry")]
		[Unique.Lib.NPoco.Column("ActiveDirEntry")]
		public bool? ActiveDirEntry { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.CommandingOfficerGUID
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CommandingOfficerGUID")]
		[Unique.Lib.NPoco.Column("CommandingOfficerGUID")]
		public Guid? CommandingOfficerGUID { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Account_Type
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Account_Type")]
		[Unique.Lib.NPoco.Column("Account_Type")]
		public byte AccountType { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Password
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Password")]
		[Unique.Lib.NPoco.Column("Password")]
		public string Password { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Password_Reset
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Password_Reset")]
		[Unique.Lib.NPoco.Column("Password_Reset")]
		public bool? PasswordReset { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Comments
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Comments")]
		[Unique.Lib.NPoco.Column("Comments")]
		public string Comments { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Subscriber_Misc_1
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Subscriber_Misc_1")]
		[Unique.Lib.NPoco.Column("Subscriber_Misc_1")]
		public string SubscriberMisc1 { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Subscriber_Misc_2
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Subscriber_Misc_2")]
		[Unique.Lib.NPoco.Column("Subscriber_Misc_2")]
		public string SubscriberMisc2 { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Subscriber_Misc_3
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Subscriber_Misc_3")]
		[Unique.Lib.NPoco.Column("Subscriber_Misc_3")]
		public string SubscriberMisc3 { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Subscriber_Misc_4
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Subscriber_Misc_4")]
		[Unique.Lib.NPoco.Column("Subscriber_Misc_4")]
		public string SubscriberMisc4 { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Subscriber_Misc_5
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Subscriber_Misc_5")]
		[Unique.Lib.NPoco.Column("Subscriber_Misc_5")]
		public string SubscriberMisc5 { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Is_Portal_Administrator
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Is_Portal_Administrator")]
		[Unique.Lib.NPoco.Column("Is_Portal_Administrator")]
		public bool IsPortalAdministrator { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Portal_Request
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Portal_Request")]
		[Unique.Lib.NPoco.Column("Portal_Request")]
		public bool PortalRequest { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Certificate_User_Name
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Certificate_User_Name")]
		[Unique.Lib.NPoco.Column("Certificate_User_Name")]
		public string CertificateUserName { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Certificate_Serial_Number
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Certificate_Serial_Number")]
		[Unique.Lib.NPoco.Column("Certificate_Serial_Number")]
		public string CertificateSerialNumber { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Certificate_EDIPI
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Certificate_EDIPI")]
		[Unique.Lib.NPoco.Column("Certificate_EDIPI")]
		public string CertificateEDIPI { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.CertificateBytes
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CertificateBytes")]
		[Unique.Lib.NPoco.Column("CertificateBytes")]
		public byte[] CertificateBytes { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Last_Login_Date
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Last_Login_Date")]
		[Unique.Lib.NPoco.Column("Last_Login_Date")]
		public DateTime? LastLoginDate { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Last_Login_Location
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Last_Login_Location")]
		[Unique.Lib.NPoco.Column("Last_Login_Location")]
		public string LastLoginLocation { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Subscriber_Date_1
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Subscriber_Date_1")]
		[Unique.Lib.NPoco.Column("Subscriber_Date_1")]
		public DateTime? SubscriberDate1 { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Subscriber_Date_2
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Subscriber_Date_2")]
		[Unique.Lib.NPoco.Column("Subscriber_Date_2")]
		public DateTime? SubscriberDate2 { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Subscriber_Date_3
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Subscriber_Date_3")]
		[Unique.Lib.NPoco.Column("Subscriber_Date_3")]
		public DateTime? SubscriberDate3 { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Subscriber_Date_4
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Subscriber_Date_4")]
		[Unique.Lib.NPoco.Column("Subscriber_Date_4")]
		public DateTime? SubscriberDate4 { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.Subscriber_Date_5
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Subscriber_Date_5")]
		[Unique.Lib.NPoco.Column("Subscriber_Date_5")]
		public DateTime? SubscriberDate5 { get; set; }
		/// <summary>
		/// SubscribersTCOResolved.TCOGuidResolved
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("TCOGuidResolved")]
		[Unique.Lib.NPoco.Column("TCOGuidResolved")]
		public Guid? TCOGuidResolved { get; set; }
		/// <summary>
		/// Returns a shallow copy of this row made by MemberwiseClone, cast back to DTOBasic
		/// because MemberwiseClone returns object. Assigning any property on the copy, whether a
		/// Guid, bool?, byte, DateTime? or string, does not affect the original. CertificateBytes
		/// is the only array: the copy holds a reference to the same byte[] instance, so writing
		/// into copy.CertificateBytes[0] also changes the original's bytes, while assigning a new
		/// array to the copy's property does not.
		/// </summary>
		public DTOBasic Copy()
		{
			// MemberwiseClone runs no constructor and copies every field of the runtime type, so a
			// subclass instance yields a subclass copy, which the cast to DTOBasic accepts. The
			// properties are auto-properties, so their hidden backing fields are what get copied.
			// A null CertificateBytes, or a null OrganizationGUID or LastLoginDate, stays null in
			// the copy.
			return (DTOBasic)this.MemberwiseClone();
		}
	}
}
