/*
 * Describes the PrimaryNumberOnSetCisco view. SchemaDef lists its column names, SchemaName returns
 * each one bare or prefixed with the view name and a dot, and SchemaCustom layers the
 * IRecordBilledAssignmentSchemaName members on top. These billed-assignment members have the same
 * shape as those for PrimaryNumberOnSet, so both views join on Directory_Number and key their
 * records on GUID.
 */
using Unique.CAIRS.Common.Schema;
using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.BilledAssignment;

namespace Unique.DTO.View.PrimaryNumberOnSetCisco
{
    public class SchemaDef
    {
		public const string TableOrViewName = "PrimaryNumberOnSetCisco";
		public const string FdGUID = "GUID";
		public const string FdDirectoryNumber = "Directory_Number";
		public const string FdButtonNumber = "Button_Number";
		public const string FdMACAddress = "MAC_Address";
		public const string FdSwitchGuid = "SwitchGuid";
	}

	public class SchemaName
	{
		/// <summary>
		/// This literal must stay equal to SchemaDef.TableOrViewName.
		/// </summary>
		public string TableOrViewName() { return "PrimaryNumberOnSetCisco"; }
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
		/// <summary>
		/// Returns MAC_Address, or PrimaryNumberOnSetCisco.MAC_Address when qualified.
		/// </summary>
		public string FnMACAddress(bool includeTableName = false )
		{
			string fieldName = SchemaDef.FdMACAddress;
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

	public class SchemaCustom : SchemaName, IRecordBilledAssignmentSchemaName
	{
		/// <summary>
		/// Rows of this view count as billable items of type Number.
		/// </summary>
		public ItemType BillableItemType()
		{
			return ItemType.Number;
		}
        
        /// <summary>
        /// BilledAssignmentJoinField(true) returns PrimaryNumberOnSetCisco.Directory_Number, the
        /// column that billed-assignment rows are matched on.
        /// </summary>
        public string BilledAssignmentJoinField(bool includeTableName =false)
        {
            return FnDirectoryNumber(includeTableName);
        }

        /// <summary>
        /// Delegates to FnGUID, so the view's GUID column identifies each record.
        /// </summary>
        public string FnRecordGUID(bool includeTableName =false)
        {
            return FnGUID(includeTableName);
        }
    }
}
