/*
 * Describes the BilledAssignmentStandardSetDeviceAssoc table, whose rows link a billed assignment
 * GUID to a standard set GUID. SchemaName and SchemaDef hold the table and column names as methods
 * and as constants. DTOBasic is the mapped row, and SchemaCustom presents the names through the
 * billed-assignment record interface, tagged as a standard set device item.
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

namespace Unique.DTO.Table.BilledAssignmentStandardSetDeviceAssoc {
	public class SchemaName {
		public String TableOrViewName() { return "BilledAssignmentStandardSetDeviceAssoc";}
		/// <summary>
		/// Passing true prefixes the table name, giving
		/// "BilledAssignmentStandardSetDeviceAssoc.BilledAssignmentGUID"; the default gives the
		/// bare column.
		/// </summary>
		public String FnBilledAssignmentGUID(Boolean includeTableName = false) { return includeTableName ? "BilledAssignmentStandardSetDeviceAssoc.BilledAssignmentGUID" : "BilledAssignmentGUID"; }
		public String FnStandardSetGUID(Boolean includeTableName = false) { return includeTableName ? "BilledAssignmentStandardSetDeviceAssoc.StandardSetGUID" : "StandardSetGUID"; }
	}
	public class SchemaDef {
		public const String TableOrViewName = "BilledAssignmentStandardSetDeviceAssoc";
		public const String FdBilledAssignmentGUID = "BilledAssignmentGUID";
		public const String FdStandardSetGUID = "StandardSetGUID";
	}

	/// <summary>
	/// The key is BilledAssignmentGUID rather than a separate row GUID, so the mapper identifies a
	/// row by its billed assignment.
	/// </summary>
	[Serializable]
	[TableOrView( "BilledAssignmentStandardSetDeviceAssoc")]
	[TableName("BilledAssignmentStandardSetDeviceAssoc")]
	[NPoco.PrimaryKey("BilledAssignmentGUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase {
		[DTOReflection.PrimaryKey]
		[DTOReflection.Column("BilledAssignmentGUID")]
		[NPoco.Column("BilledAssignmentGUID")]
		public Guid BilledAssignmentGUID {
			get; set;
		}
		[DTOReflection.Column("StandardSetGUID")]
		[NPoco.Column("StandardSetGUID")]
		public Guid StandardSetGUID {
			get; set;
		}
		/// <summary>
		/// Shallow clone; the two Guid members are value types, so the copy is fully independent.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic)this.MemberwiseClone();
		}
	}
	/// <summary>
	/// Routes the join field to BilledAssignmentGUID and the record field to StandardSetGUID,
	/// forwarding includeTableName unchanged.
	/// </summary>
	public class SchemaCustom : SchemaName, IRecordBilledAssignmentSchemaName {
		public BilledAssignment.ItemType BillableItemType() => BilledAssignment.ItemType.Standard_Set_Device;
		public String BilledAssignmentJoinField(Boolean includeTableName = false) => FnBilledAssignmentGUID(includeTableName);
		public String FnRecordGUID(Boolean includeTableName = false) => FnStandardSetGUID(includeTableName);
	}
} // Of Unique.DTO.Table.BilledAssignmentStandardSetDeviceAssoc
