/*
 * Maps rows of the CustomerCodeOrganizationAssocEditView view, which link a customer code GUID to
 * an organization GUID, name and path. SchemaDef holds the names as constants; SchemaName returns
 * them plain or prefixed with the view name; DTOBasic carries one row with both Column attributes
 * per property drawn from those constants. Query takes all of its behaviour from CommonQuery.
 */
namespace Unique.DTO.View.CustomerCodeOrganizationAssocEditView
{
using System;

using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;

using static Unique.DTO.View.CustomerCodeOrganizationAssocEditView.SchemaDef;

	/// <summary>
	/// These are const so that DTOBasic's attributes can use them. The view name is not the same as
	/// this file's name, so lookups should go by this constant.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "CustomerCodeOrganizationAssocEditView";
		public const string FdGUID = "GUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdCustomerCodeGUID = "CustomerCodeGUID";
		public const string FdOrganizationName = "Organization_Name";
		public const string FdOrganizationPath = "Organization_Path";
	}

	/// <summary>
	/// Each FnX method returns its constant, or the view name, a dot and the constant when
	/// includeTableName is true. For example, FnOrganizationPath(true) gives
	/// "CustomerCodeOrganizationAssocEditView.Organization_Path".
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{ return SchemaDef.TableOrViewName; }

		public string FnGUID(bool includeTableName = false)
		{ string schema = FdGUID; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnOrganizationGUID(bool includeTableName = false)
		{ string schema = FdOrganizationGUID; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnCustomerCodeGUID(bool includeTableName = false)
		{ string schema = FdCustomerCodeGUID; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnOrganizationName(bool includeTableName = false)
		{ string schema = FdOrganizationName; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
		public string FnOrganizationPath(bool includeTableName = false)
		{ string schema = FdOrganizationPath; if (includeTableName) { schema = SchemaDef.TableOrViewName + "." + schema; } return schema; }
	}

	/// <summary>
	/// Declares GUIDField. GUID and CustomerCodeGUID are non-nullable and start as Guid.Empty,
	/// while OrganizationGUID is the only nullable key.
	/// </summary>
	[Serializable]
	[TableOrView(TableOrViewName)]
	[TableName(TableOrViewName)]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.Column(FdGUID), Unique.Lib.NPoco.Column(FdGUID)]
		public Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdOrganizationGUID), Unique.Lib.NPoco.Column(FdOrganizationGUID)]
		public Guid? OrganizationGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdCustomerCodeGUID), Unique.Lib.NPoco.Column(FdCustomerCodeGUID)]
		public Guid CustomerCodeGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdOrganizationName), Unique.Lib.NPoco.Column(FdOrganizationName)]
		public string OrganizationName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(FdOrganizationPath), Unique.Lib.NPoco.Column(FdOrganizationPath)]
		public string OrganizationPath { get; set; }

		/// <summary>
		/// Makes a shallow copy, which is enough to make the copy independent because every
		/// property is a string or a value type.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}

	public class Query : CommonQuery<DTOBasic>
	{

	}
}
