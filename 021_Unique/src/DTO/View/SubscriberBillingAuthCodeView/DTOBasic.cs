/*
 * Maps each row of SubscriberBillingAuthCodeView to a plain object with one property per column,
 * and names a Query type bound to that object. Each property carries two column attributes naming
 * the same constant, one from Unique.Utilities.DTO.Reflection and one from the Unique.Lib.NPoco
 * namespace, and the class carries a matching pair of view-name attributes, so changing a column
 * means editing both. The two Guid properties are non-nullable value types, while the four strings
 * may hold null.
 */
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
namespace Unique.DTO.View.SubscriberBillingAuthCodeView
{
	/// <summary>
	/// Data Transfer Object for the view SubscriberBillingAuthCodeView
	/// </summary> 
	[System.Serializable()]
	[Unique.Utilities.DTO.Reflection.TableOrView(UniSchemaDef.SubscriberBillingAuthCodeView.TableOrViewName)]
	[TableName(UniSchemaDef.SubscriberBillingAuthCodeView.TableOrViewName)]
	[ExplicitColumns]
	public class DTOBasic :
		IDTOBase,
		GUIDField

	{
		/// <summary>
		/// (System.Guid) – not null
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberBillingAuthCodeView.FdGUID)]
		[Column(UniSchemaDef.SubscriberBillingAuthCodeView.FdGUID)]
		public System.Guid GUID {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberBillingAuthCodeView.FdFirstName)]
		[Column(UniSchemaDef.SubscriberBillingAuthCodeView.FdFirstName)]
		public System.String FirstName {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberBillingAuthCodeView.FdLastName)]
		[Column(UniSchemaDef.SubscriberBillingAuthCodeView.FdLastName)]
		public System.String LastName {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberBillingAuthCodeView.FdUserName)]
		[Column(UniSchemaDef.SubscriberBillingAuthCodeView.FdUserName)]
		public System.String UserName {get ; set ; }

		/// <summary>
		/// (System.String)
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberBillingAuthCodeView.FdAuthorizationCode)]
		[Column(UniSchemaDef.SubscriberBillingAuthCodeView.FdAuthorizationCode)]
		public System.String AuthorizationCode {get ; set ; }

		/// <summary>
		/// (System.Guid) – not null
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(UniSchemaDef.SubscriberBillingAuthCodeView.FdAuthCodeGUID)]
		[Column(UniSchemaDef.SubscriberBillingAuthCodeView.FdAuthCodeGUID)]
		public System.Guid AuthCodeGUID {get ; set ; }

	/// <summary>
	/// Returns a shallow copy: the two Guid values are duplicated, and the string properties refer
	/// to the same string objects, which cannot be changed in place.
	/// </summary>
	public DTOBasic Copy()
	{
	 // MemberwiseClone is protected on object and returns object, so this public method is how
	 // callers get a copy, and the cast restores the type.
	 return (DTOBasic) MemberwiseClone();
	}
	}

	/// <summary>
	/// Adds no members; all behaviour comes from CommonQuery with its type argument fixed to
	/// DTOBasic.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{

	}

}
