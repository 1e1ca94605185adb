/*
 * Extends the CellPhoneMain names for billing: the billable item type is Number, billed
 * assignments join on Telephone_Number, and the record key is GUID.
 */
using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.DTO.Table.BilledAssignment;

namespace Unique.DTO.Table.CellPhoneMain
{
	public class SchemaCustom : SchemaName, IRecordBilledAssignmentSchemaName
	{
		public ItemType BillableItemType () { return ItemType.Number; }
		public string BilledAssignmentJoinField (bool includeTableName = false) { return FnTelephoneNumber (includeTableName); }
		public string FnRecordGUID (bool includeTableName = false) { return FnGUID (includeTableName); }
	}
}
