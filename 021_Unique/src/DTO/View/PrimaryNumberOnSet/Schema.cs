/*
 * Describes the PrimaryNumberOnSet view for query building. SchemaDef holds its column names,
 * SchemaName returns them bare or prefixed with the view name and a dot, and SchemaCustom adds the
 * IRecordBilledAssignmentSchemaName members by reusing those methods. Billed-assignment code can
 * thus join this view on its directory number and identify records by GUID.
 */
using Unique.CAIRS.Common.Schema;
using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.BilledAssignment;

namespace Unique.DTO.View.PrimaryNumberOnSet
{
    public class SchemaDef
    {
		public const string TableOrViewName = "PrimaryNumberOnSet";
		public const string FdGUID = "GUID";
		public const string FdDirectoryNumber = "Directory_Number";
		public const string FdButtonNumber = "Button_Number";
		public const string FdPortName = "Port_Name";
		public const string FdSwitchGuid = "SwitchGuid";
	}

	public class SchemaName
	{
		public string TableOrViewName() { return "PrimaryNumberOnSet"; }
		public string FnGUID(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdGUID;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		public string FnDirectoryNumber(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdDirectoryNumber;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		public string FnButtonNumber(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdButtonNumber;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		public string FnPortName(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdPortName;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
		public string FnSwitchGuid(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdSwitchGuid;
			if (includeTableName)
				fieldName = TableOrViewName() + "." + fieldName;
			return fieldName;
		}
	}

	/// <summary>
	/// Inherits the Fn methods, so its answers follow any change made to SchemaDef.
	/// </summary>
	public class SchemaCustom : SchemaName, IRecordBilledAssignmentSchemaName
	{
		/// <summary>
		/// Marks rows of this view as billable items of type Number.
		/// </summary>
		public ItemType BillableItemType()
		{
			return ItemType.Number;
		}

		/// <summary>
		/// The join field is the directory number column: BilledAssignmentJoinField(true) returns
		/// PrimaryNumberOnSet.Directory_Number.
		/// </summary>
		public string BilledAssignmentJoinField(bool includeTableName = false)
		{
			return FnDirectoryNumber(includeTableName);
		}

		/// <summary>
		/// Records are identified by the view's GUID column.
		/// </summary>
		public string FnRecordGUID(bool includeTableName = false)
		{
			return FnGUID(includeTableName);
		}
	}
}
