/*
 * Maps the BilledAssignmentOrderAssoc table or view, a link between a billed assignment GUID and a
 * work order GUID. SchemaDef and SchemaName expose the two column names, with SchemaName able to
 * prefix the table name. DTOBasic holds a row, Compare.IsMatch compares both GUIDs, and
 * Query.GetHelper returns a new helper typed by the row and SchemaName.
 */
using System;

using Unique.CoreBase.Root;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.Table.BilledAssignmentOrderAssoc {
	public class SchemaDef {
		public const string TableOrViewName = "BilledAssignmentOrderAssoc";
		public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
		public const string FdWorkOrderGUID = "WorkOrderGUID";
	}
	public class SchemaName {
		public string TableOrViewName() { return "BilledAssignmentOrderAssoc"; }
		public string FnBilledAssignmentGUID(bool includeTableName = false) { var sRet = "BilledAssignmentGUID"; if(includeTableName) sRet = "BilledAssignmentOrderAssoc." + sRet; return sRet; }
		public string FnWorkOrderGUID(bool includeTableName = false) { var sRet = "WorkOrderGUID"; if(includeTableName) sRet = "BilledAssignmentOrderAssoc." + sRet; return sRet; }
	}
	/// <summary>
	/// WorkOrderGUID alone is the declared key for NPoco and the reflection layer. This mapping
	/// therefore addresses a row by its work order GUID rather than by both columns.
	/// </summary>
	[Serializable]
	[TableOrView("BilledAssignmentOrderAssoc")]
	[Lib.NPoco.TableName("BilledAssignmentOrderAssoc")]
	[Lib.NPoco.PrimaryKey("WorkOrderGUID")]
	[Lib.NPoco.ExplicitColumns()]
	public class DTOBasic : IDTOBase {
		[Unique.Utilities.DTO.Reflection.Column("BilledAssignmentGUID")]
		[Lib.NPoco.Column("BilledAssignmentGUID")]
		public Guid BilledAssignmentGUID { get; set; } 

		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("WorkOrderGUID")]
		[Lib.NPoco.Column("WorkOrderGUID")]
		public Guid WorkOrderGUID { get; set; } 

		

		/// <summary>
		/// The copy is independent, because both fields are value types.
		/// </summary>
		public DTOBasic Copy() { return (DTOBasic) MemberwiseClone(); }
	}
	public class Compare {
		/// <summary>
		/// Throws on a null argument. Returns false at the first GUID that differs.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second) {
			if(first.BilledAssignmentGUID != second.BilledAssignmentGUID) return false; 
			if(first.WorkOrderGUID != second.WorkOrderGUID) return false; 
			return true;
		}
	}
	public class Query : CommonTableQuery<DTOBasic> {
		/// <summary>
		/// Creates a fresh InstanceTableQuery typed by DTOBasic and SchemaName on every call.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	} 
}
