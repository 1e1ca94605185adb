/*
 * Maps each row of SubscriberManagerAssocList to an object with one property per column, and names
 * a Query type bound to that object. Each property carries two column attributes, from
 * Unique.Utilities.DTO.Reflection and Unique.Lib.NPoco, that must name the same
 * UniSchemaDef.SubscriberManagerAssocList constant. Unlike the other views here, GUID is not the
 * first property, since two nullable identity Guids come before it. Authorized, Disabled,
 * AddedFrom, ActiveDirEntry and PasswordReset are nullable, which keeps a missing value apart from
 * false or zero. GUID, SiteGUID, PublishingOption, DateAdded, AccountType, IsPortalAdministrator
 * and PortalRequest are plain value types, and a new instance leaves DateAdded at
 * DateTime.MinValue until set.
 */
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
namespace Unique.DTO.View.SubscriberManagerAssocList
{
	/// <summary>
	/// Data Transfer Object for the view SubscriberManagerAssocList
	/// </summary> 
	[System.Serializable()]
	[Unique.Utilities.DTO.Reflection.TableOrView(UniSchemaDef.SubscriberManagerAssocList.TableOrViewName)]
	[TableName(UniSchemaDef.SubscriberManagerAssocList.TableOrViewName)]
	[ExplicitColumns]
	public class DTOBasic :
		IDTOBase,
		GUIDField

	{
		/// <summary>
		/// (System.Guid)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdTCOIdentityGUID)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdTCOIdentityGUID)]
		public System.Guid? TCOIdentityGUID {get ; set ; }

		/// <summary>
		/// (System.Guid)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdResourceManagerIdentityGUID)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdResourceManagerIdentityGUID)]
		public System.Guid? ResourceManagerIdentityGUID {get ; set ; }

		/// <summary>
		/// (System.Guid) – not null
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdGUID)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdGUID)]
		public System.Guid GUID {get ; set ; }

		/// <summary>
		/// (System.Guid) – not null
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdSiteGUID)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdSiteGUID)]
		public System.Guid SiteGUID {get ; set ; }

		/// <summary>
		/// (System.Guid)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdOrganizationGUID)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdOrganizationGUID)]
		public System.Guid? OrganizationGUID {get ; set ; }

		/// <summary>
		/// (System.Boolean)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdAuthorized)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdAuthorized)]
		public System.Boolean? Authorized {get ; set ; }

		/// <summary>
		/// (System.Boolean)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdDisabled)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdDisabled)]
		public System.Boolean? Disabled {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdLastName)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdLastName)]
		public System.String LastName {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdFirstName)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdFirstName)]
		public System.String FirstName {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdMiddleName)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdMiddleName)]
		public System.String MiddleName {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdJobDescription)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdJobDescription)]
		public System.String JobDescription {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdAltSubNumber)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdAltSubNumber)]
		public System.String AltSubNumber {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdRank)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdRank)]
		public System.String Rank {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdBranch)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdBranch)]
		public System.String Branch {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdGrade)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdGrade)]
		public System.String Grade {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdRate)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdRate)]
		public System.String Rate {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdEmailAddress)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdEmailAddress)]
		public System.String EmailAddress {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberId)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberId)]
		public System.String SubscriberId {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdContactPhoneNumber)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdContactPhoneNumber)]
		public System.String ContactPhoneNumber {get ; set ; }

		/// <summary>
		/// (System.Guid)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdProfileGUID)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdProfileGUID)]
		public System.Guid? ProfileGUID {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdUserName)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdUserName)]
		public System.String UserName {get ; set ; }

		/// <summary>
		/// (System.Byte) – not null
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdPublishingOption)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdPublishingOption)]
		public System.Byte PublishingOption {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdKeyWord)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdKeyWord)]
		public System.String KeyWord {get ; set ; }

		/// <summary>
		/// (System.DateTime) – not null
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdDateAdded)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdDateAdded)]
		public System.DateTime DateAdded {get ; set ; }

		/// <summary>
		/// (System.Byte)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdAddedFrom)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdAddedFrom)]
		public System.Byte? AddedFrom {get ; set ; }

		/// <summary>
		/// (System.Boolean)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdActiveDirEntry)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdActiveDirEntry)]
		public System.Boolean? ActiveDirEntry {get ; set ; }

		/// <summary>
		/// (System.Guid)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdCommandingOfficerGUID)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdCommandingOfficerGUID)]
		public System.Guid? CommandingOfficerGUID {get ; set ; }

		/// <summary>
		/// (System.Byte) – not null
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdAccountType)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdAccountType)]
		public System.Byte AccountType {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdPassword)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdPassword)]
		public System.String Password {get ; set ; }

		/// <summary>
		/// (System.Boolean)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdPasswordReset)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdPasswordReset)]
		public System.Boolean? PasswordReset {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdComments)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdComments)]
		public System.String Comments {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberMisc1)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberMisc1)]
		public System.String SubscriberMisc1 {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberMisc2)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberMisc2)]
		public System.String SubscriberMisc2 {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberMisc3)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberMisc3)]
		public System.String SubscriberMisc3 {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberMisc4)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberMisc4)]
		public System.String SubscriberMisc4 {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberMisc5)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberMisc5)]
		public System.String SubscriberMisc5 {get ; set ; }

		/// <summary>
		/// (System.Boolean) – not null
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdIsPortalAdministrator)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdIsPortalAdministrator)]
		public System.Boolean IsPortalAdministrator {get ; set ; }

		/// <summary>
		/// (System.Boolean) – not null
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdPortalRequest)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdPortalRequest)]
		public System.Boolean PortalRequest {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdCertificateUserName)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdCertificateUserName)]
		public System.String CertificateUserName {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdCertificateSerialNumber)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdCertificateSerialNumber)]
		public System.String CertificateSerialNumber {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdCertificateEDIPI)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdCertificateEDIPI)]
		public System.String CertificateEDIPI {get ; set ; }

		/// <summary>
		/// (System.Byte[])
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdCertificateBytes)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdCertificateBytes)]
		public System.Byte[] CertificateBytes {get ; set ; }

		/// <summary>
		/// (System.DateTime)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdLastLoginDate)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdLastLoginDate)]
		public System.DateTime? LastLoginDate {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdLastLoginLocation)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdLastLoginLocation)]
		public System.String LastLoginLocation {get ; set ; }

		/// <summary>
		/// (System.DateTime)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberDate1)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberDate1)]
		public System.DateTime? SubscriberDate1 {get ; set ; }

		/// <summary>
		/// (System.DateTime)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberDate2)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberDate2)]
		public System.DateTime? SubscriberDate2 {get ; set ; }

		/// <summary>
		/// (System.DateTime)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberDate3)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberDate3)]
		public System.DateTime? SubscriberDate3 {get ; set ; }

		/// <summary>
		/// (System.DateTime)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberDate4)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberDate4)]
		public System.DateTime? SubscriberDate4 {get ; set ; }

		/// <summary>
		/// (System.DateTime)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberDate5)]
		[Column(UniSchemaDef.SubscriberManagerAssocList.FdSubscriberDate5)]
		public System.DateTime? SubscriberDate5 {get ; set ; }

	/// <summary>
	/// Returns a shallow copy. Value-type and nullable properties are duplicated, and strings are
	/// shared but immutable, so reassigning any of them on the copy leaves the original alone.
	/// CertificateBytes is the one array: both objects refer to the same array, so writing into
	/// copy.CertificateBytes[0] also changes the original's bytes, while assigning a new array to
	/// the copy's property does not. To edit the bytes of one object without affecting the other,
	/// the copy needs an array of its own, for instance from CertificateBytes.Clone() when the
	/// property is not null.
	/// </summary>
	public DTOBasic Copy()
	{
	 // MemberwiseClone is protected on object and returns object, so the cast is needed. It cannot
	 // fail, because the clone has the runtime type of this instance, which is DTOBasic or a type
	 // derived from it. No constructor runs for the clone, so only field values carry over.
	 return (DTOBasic) MemberwiseClone();
	}
	}

	/// <summary>
	/// Declares no members; all query behaviour comes from CommonQuery with this namespace's
	/// DTOBasic as its type argument. Every view namespace here declares its own Query and
	/// DTOBasic, so code that imports more than one of these namespaces must qualify the names to
	/// pick the right pair.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{

	}

}
