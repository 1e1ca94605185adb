/*
 * Maps each row of SubscriberMainView to an object with one property for each of its eighteen
 * columns, and names a Query type bound to that object. Every property and the class carry paired
 * attributes, one from Unique.Utilities.DTO.Reflection and one from Unique.Lib.NPoco, all reading
 * UniSchemaDef.SubscriberMainView constants. ProfileGUID and OrganizationGUID are Guid?, while
 * GUID, SiteGUID, PublishingOption, AccountType and IsPortalAdministrator are plain value types
 * that a new instance holds at their defaults until set. CertiFicateEDIPI keeps that spelling to
 * match its constant. The class is Serializable, so any added property needs a serializable type.
 */
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
namespace Unique.DTO.View.SubscriberMainView
{
	/// <summary>
	/// Data Transfer Object for the view SubscriberMainView
	/// </summary> 
	[System.Serializable()]
	[Unique.Utilities.DTO.Reflection.TableOrView(UniSchemaDef.SubscriberMainView.TableOrViewName)]
	[TableName(UniSchemaDef.SubscriberMainView.TableOrViewName)]
	[ExplicitColumns]
	public class DTOBasic :
		IDTOBase,
		GUIDField

	{
		/// <summary>
		/// (System.Guid) – not null
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberMainView.FdGUID)]
		[Column(UniSchemaDef.SubscriberMainView.FdGUID)]
		public System.Guid GUID {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberMainView.FdFirstName)]
		[Column(UniSchemaDef.SubscriberMainView.FdFirstName)]
		public System.String FirstName {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberMainView.FdMiddleName)]
		[Column(UniSchemaDef.SubscriberMainView.FdMiddleName)]
		public System.String MiddleName {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberMainView.FdLastName)]
		[Column(UniSchemaDef.SubscriberMainView.FdLastName)]
		public System.String LastName {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberMainView.FdRank)]
		[Column(UniSchemaDef.SubscriberMainView.FdRank)]
		public System.String Rank {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberMainView.FdEmailAddress)]
		[Column(UniSchemaDef.SubscriberMainView.FdEmailAddress)]
		public System.String EmailAddress {get ; set ; }

		/// <summary>
		/// (System.Byte) – not null
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberMainView.FdPublishingOption)]
		[Column(UniSchemaDef.SubscriberMainView.FdPublishingOption)]
		public System.Byte PublishingOption {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberMainView.FdUserName)]
		[Column(UniSchemaDef.SubscriberMainView.FdUserName)]
		public System.String UserName {get ; set ; }

		/// <summary>
		/// (System.Guid)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberMainView.FdProfileGUID)]
		[Column(UniSchemaDef.SubscriberMainView.FdProfileGUID)]
		public System.Guid? ProfileGUID {get ; set ; }

		/// <summary>
		/// (System.Guid) – not null
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberMainView.FdSiteGUID)]
		[Column(UniSchemaDef.SubscriberMainView.FdSiteGUID)]
		public System.Guid SiteGUID {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberMainView.FdSite)]
		[Column(UniSchemaDef.SubscriberMainView.FdSite)]
		public System.String Site {get ; set ; }

		/// <summary>
		/// (System.Guid)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberMainView.FdOrganizationGUID)]
		[Column(UniSchemaDef.SubscriberMainView.FdOrganizationGUID)]
		public System.Guid? OrganizationGUID {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberMainView.FdOrganization)]
		[Column(UniSchemaDef.SubscriberMainView.FdOrganization)]
		public System.String Organization {get ; set ; }

		/// <summary>
		/// (System.Byte) – not null
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberMainView.FdAccountType)]
		[Column(UniSchemaDef.SubscriberMainView.FdAccountType)]
		public System.Byte AccountType {get ; set ; }

		/// <summary>
		/// (System.Boolean) – not null
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberMainView.FdIsPortalAdministrator)]
		[Column(UniSchemaDef.SubscriberMainView.FdIsPortalAdministrator)]
		public System.Boolean IsPortalAdministrator {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberMainView.FdCertificateUserName)]
		[Column(UniSchemaDef.SubscriberMainView.FdCertificateUserName)]
		public System.String CertificateUserName {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberMainView.FdCertificateSerialNumber)]
		[Column(UniSchemaDef.SubscriberMainView.FdCertificateSerialNumber)]
		public System.String CertificateSerialNumber {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberMainView.FdCertiFicateEDIPI)]
		[Column(UniSchemaDef.SubscriberMainView.FdCertiFicateEDIPI)]
		public System.String CertiFicateEDIPI {get ; set ; }

	/// <summary>
	/// Returns a shallow copy of the row. Every property here is a string, a Guid, a byte, a bool
	/// or a nullable Guid, so assigning a property on the copy never changes the original, and the
	/// strings both objects share are immutable.
	/// </summary>
	public DTOBasic Copy()
	{
	 // MemberwiseClone returns object, so the cast is needed; it cannot fail, because the clone
	 // has the runtime type of this instance, which is DTOBasic or a type derived from it.
	 return (DTOBasic) MemberwiseClone();
	}
	}

	/// <summary>
	/// Declares no members of its own; it gives callers a concrete type for CommonQuery over this
	/// view's DTOBasic, apart from the same-named Query classes in the other view namespaces.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{

	}

}
