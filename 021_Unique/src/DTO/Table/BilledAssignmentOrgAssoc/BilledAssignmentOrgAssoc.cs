/*
 * Maps the BilledAssignmentOrgAssoc table or view, which links a billed assignment GUID to an
 * organization GUID. Column names come from SchemaDef as constants or from SchemaName as
 * optionally table-qualified strings. DTOBasic is the row object, Compare.IsMatch checks both
 * GUIDs, and Query.GetHelper supplies a new helper typed by the row and SchemaName.
 */
using System;

using Unique.CoreBase.Root;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.Table.BilledAssignmentOrgAssoc {
	public class SchemaDef {
		public const string TableOrViewName = "BilledAssignmentOrgAssoc";
		public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
	}
	public class SchemaName {
		public string TableOrViewName() { return "BilledAssignmentOrgAssoc"; }
		public string FnBilledAssignmentGUID(bool includeTableName = false) { var sRet = "BilledAssignmentGUID"; if(includeTableName) sRet = "BilledAssignmentOrgAssoc." + sRet; return sRet; }
		public string FnOrganizationGUID(bool includeTableName = false) { var sRet = "OrganizationGUID"; if(includeTableName) sRet = "BilledAssignmentOrgAssoc." + sRet; return sRet; }
	}
	/// <summary>
	/// The key is OrganizationGUID alone in both mapping layers, so key-based operations identify a
	/// row by the organization GUID, not by the pair.
	/// </summary>
	[Serializable]
	[TableOrView("BilledAssignmentOrgAssoc")]
	[Lib.NPoco.TableName("BilledAssignmentOrgAssoc")]
	[Lib.NPoco.PrimaryKey("OrganizationGUID")]
	[Lib.NPoco.ExplicitColumns()]
	public class DTOBasic : IDTOBase {
		[Unique.Utilities.DTO.Reflection.Column("BilledAssignmentGUID")]
		[Lib.NPoco.Column("BilledAssignmentGUID")]
		public Guid BilledAssignmentGUID { get; set; } 

		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
		[Lib.NPoco.Column("OrganizationGUID")]
		public Guid OrganizationGUID { get; set; } 

		

		/// <summary>
		/// Both fields are Guid values, so this MemberwiseClone copy shares nothing with the
		/// source.
		/// </summary>
		public DTOBasic Copy() { return (DTOBasic) MemberwiseClone(); }
	}
	public class Compare {
		/// <summary>
		/// Needs two non-null rows. It matches only when both GUIDs are equal.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second) {
			if(first.BilledAssignmentGUID != second.BilledAssignmentGUID) return false; 
			if(first.OrganizationGUID != second.OrganizationGUID) return false; 
			return true;
		}
	}
	public class Query : CommonTableQuery<DTOBasic> {
		/// <summary>
		/// Every call returns a newly created InstanceTableQuery for DTOBasic and SchemaName.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	} 
}
