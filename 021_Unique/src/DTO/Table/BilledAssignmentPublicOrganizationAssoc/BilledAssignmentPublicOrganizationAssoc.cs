/*
 * Maps the BilledAssignmentPublicOrganizationAssoc table or view, which pairs a billed assignment
 * GUID with a public organization GUID. SchemaDef holds the table and column names as constants,
 * and SchemaName returns them with or without the table prefix. DTOBasic represents one row,
 * Compare.IsMatch compares both GUIDs, and Query.GetHelper creates a query helper typed by the row
 * class and SchemaName.
 */
using System;

using Unique.CoreBase.Root;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.Table.BilledAssignmentPublicOrganizationAssoc {
	public class SchemaDef {
		public const string TableOrViewName = "BilledAssignmentPublicOrganizationAssoc";
		public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
		public const string FdPublicOrganizationGUID = "PublicOrganizationGUID";
	}
	/// <summary>
	/// For example, FnPublicOrganizationGUID(true) returns
	/// "BilledAssignmentPublicOrganizationAssoc.PublicOrganizationGUID".
	/// </summary>
	public class SchemaName {
		public string TableOrViewName() { return "BilledAssignmentPublicOrganizationAssoc"; }
		public string FnBilledAssignmentGUID(bool includeTableName = false) { var sRet = "BilledAssignmentGUID"; if(includeTableName) sRet = "BilledAssignmentPublicOrganizationAssoc." + sRet; return sRet; }
		public string FnPublicOrganizationGUID(bool includeTableName = false) { var sRet = "PublicOrganizationGUID"; if(includeTableName) sRet = "BilledAssignmentPublicOrganizationAssoc." + sRet; return sRet; }
	}
	/// <summary>
	/// PublicOrganizationGUID is the only declared key column, so key-based access through this
	/// mapping finds a row by that GUID alone.
	/// </summary>
	[Serializable]
	[TableOrView("BilledAssignmentPublicOrganizationAssoc")]
	[Lib.NPoco.TableName("BilledAssignmentPublicOrganizationAssoc")]
	[Lib.NPoco.PrimaryKey("PublicOrganizationGUID")]
	[Lib.NPoco.ExplicitColumns()]
	public class DTOBasic : IDTOBase {
		[Unique.Utilities.DTO.Reflection.Column("BilledAssignmentGUID")]
		[Lib.NPoco.Column("BilledAssignmentGUID")]
		public Guid BilledAssignmentGUID { get; set; } 

		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("PublicOrganizationGUID")]
		[Lib.NPoco.Column("PublicOrganizationGUID")]
		public Guid PublicOrganizationGUID { get; set; } 

		

		/// <summary>
		/// The clone is independent because it copies only Guid values.
		/// </summary>
		public DTOBasic Copy() { return (DTOBasic) MemberwiseClone(); }
	}
	public class Compare {
		/// <summary>
		/// Both rows must be non-null. The result is true only if both GUIDs are equal.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second) {
			if(first.BilledAssignmentGUID != second.BilledAssignmentGUID) return false; 
			if(first.PublicOrganizationGUID != second.PublicOrganizationGUID) return false; 
			return true;
		}
	}
	public class Query : CommonTableQuery<DTOBasic> {
		/// <summary>
		/// Returns a new InstanceTableQuery typed by DTOBasic and SchemaName on each call.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	} 
}
