/*
 * Extends SchemaName so callers through IRecordBilledAssignmentSchemaName see this table as
 * ItemType.Circuit_Segment. They join on BilledAssignmentGUID and read the item key from
 * SegmentGUID, with includeTableName passed on.
 */
using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.DTO.Table.BilledAssignment;



namespace Unique.DTO.Table.BilledAssignmentSegmentAssoc {
    public class SchemaCustom : SchemaName, IRecordBilledAssignmentSchemaName {

        public ItemType BillableItemType() {

            return ItemType.Circuit_Segment;
        }


        public string BilledAssignmentJoinField(bool includeTableName = false) {

            return FnBilledAssignmentGUID(includeTableName);
        }

        public string FnRecordGUID(bool includeTableName = false) {

            return FnSegmentGUID(includeTableName);
        }
    }
}
