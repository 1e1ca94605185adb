/*
 * Adapts the AS5300Phone column-name helpers to the billed-assignment schema contract. It names
 * User_Directory_Number as the join column and GUID as the record key.
 */
using Unique.CAIRS.Common.Schema.Interfaces;


namespace Unique.DTO.Table.AS5300Phone  {
	public class SchemaCustom : SchemaName, IRecordBilledAssignmentSchemaName
	{
		#region FnRecordGUID IRecordBilledAssignmentSchemaName

		/// <summary>
		/// Every AS5300Phone row is billed as the Number item kind.
		/// </summary>
		public BilledAssignment.ItemType BillableItemType() {
			return Table.BilledAssignment.ItemType.Number;
		}

		public string BilledAssignmentJoinField(bool includeTableName = false) {
			return FnUserDirectoryNumber(includeTableName);
		}

		public string FnRecordGUID(bool includeTableName = false) {
			return FnGUID(includeTableName);
		}

		#endregion FnRecordGUID IRecordBilledAssignmentSchemaName
	}
}
