/*
 * Describes the BilledAssignmentBulkImportProjectAssoc table, whose rows link a billed assignment
 * GUID to a bulk import project GUID. SchemaName and SchemaDef give the same column names, as
 * methods and as constants. DTOBasic carries one row for the NPoco mapper and the reflection
 * utilities, and SchemaCustom adapts the names to the billed-assignment record interface. Compare
 * and Query provide value comparison and a query helper. The same string literals appear in all of
 * these, so a column rename must change every one of them.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.UtilityBase;
using Unique.Utilities;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CAIRS.Common.Schema;
using Unique.CAIRS.Common.Schema.Interfaces;
using NPoco = Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BilledAssignmentBulkImportProjectAssoc {
	/// <summary>
	/// Each Fn method returns the bare column name by default, or the table-qualified form when
	/// asked. For example, FnBulkImportProjectGUID(true) yields
	/// "BilledAssignmentBulkImportProjectAssoc.BulkImportProjectGUID".
	/// </summary>
	public class SchemaName {
		public String TableOrViewName() { return "BilledAssignmentBulkImportProjectAssoc";}
		public String FnBilledAssignmentGUID(Boolean includeTableName = false) { return includeTableName ? "BilledAssignmentBulkImportProjectAssoc.BilledAssignmentGUID" : "BilledAssignmentGUID"; }
		public String FnBulkImportProjectGUID(Boolean includeTableName = false) { return includeTableName ? "BilledAssignmentBulkImportProjectAssoc.BulkImportProjectGUID" : "BulkImportProjectGUID"; }
	}
	public class SchemaDef {
		public const String TableOrViewName = "BilledAssignmentBulkImportProjectAssoc";
		public const String FdBilledAssignmentGUID = "BilledAssignmentGUID";
		public const String FdBulkImportProjectGUID = "BulkImportProjectGUID";
	}

	/// <summary>
	/// Keyed on BilledAssignmentGUID alone, so the mapper treats that column as the row identity.
	/// With ExplicitColumns, only properties that carry a Column attribute are mapped.
	/// </summary>
	[Serializable]
	[TableOrView( "BilledAssignmentBulkImportProjectAssoc")]
	[TableName("BilledAssignmentBulkImportProjectAssoc")]
	[NPoco.PrimaryKey("BilledAssignmentGUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase {
		[DTOReflection.PrimaryKey]
		[DTOReflection.Column("BilledAssignmentGUID")]
		[NPoco.Column("BilledAssignmentGUID")]
		public Guid BilledAssignmentGUID {
			get; set;
		}
		[DTOReflection.Column("BulkImportProjectGUID")]
		[NPoco.Column("BulkImportProjectGUID")]
		public Guid BulkImportProjectGUID {
			get; set;
		}
		/// <summary>
		/// Shallow copy; both members are Guid values, so the copy shares nothing with the
		/// original.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic)this.MemberwiseClone();
		}
	}
	/// <summary>
	/// Maps the interface's join field to BilledAssignmentGUID and its record field to
	/// BulkImportProjectGUID, tagging rows as ItemType.Bulk_Import_Project. The includeTableName
	/// flag passes straight through.
	/// </summary>
	public class SchemaCustom : SchemaName, IRecordBilledAssignmentSchemaName {
		public BilledAssignment.ItemType BillableItemType() => BilledAssignment.ItemType.Bulk_Import_Project;
		public String BilledAssignmentJoinField(Boolean includeTableName = false) => FnBilledAssignmentGUID(includeTableName);
		public String FnRecordGUID(Boolean includeTableName = false) => FnBulkImportProjectGUID(includeTableName);
	}
	public class Compare {
		/// <summary>
		/// Field-by-field equality that returns false at the first differing GUID; both arguments
		/// must be non-null or the property access throws.
		/// </summary>
		public static Boolean IsMatch(DTOBasic first, DTOBasic second) {
			if (first.BilledAssignmentGUID != second.BilledAssignmentGUID) return false;
			if (first.BulkImportProjectGUID != second.BulkImportProjectGUID) return false;
			return true;
		}
	}
	public class Query : CommonTableQuery<DTOBasic> {
		/// <summary>
		/// Returns a new helper on each call, typed over this table's DTOBasic and SchemaName.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
} // Of Unique.DTO.Table.BilledAssignmentBulkImportProjectAssoc
