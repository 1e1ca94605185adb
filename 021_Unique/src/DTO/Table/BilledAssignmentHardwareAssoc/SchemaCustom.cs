/*
 * Extends SchemaName so that code working through IRecordBilledAssignmentSchemaName sees this
 * table as ItemType.Hardware. That code joins on BilledAssignmentGUID and reads the item from
 * HardwareGUID, with includeTableName passed straight through.
 */
using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.DTO.Table.BilledAssignment;



namespace Unique.DTO.Table.BilledAssignmentHardwareAssoc {
    public class SchemaCustom : SchemaName, IRecordBilledAssignmentSchemaName {

        public ItemType BillableItemType() {

            return ItemType.Hardware;
        }


        public string BilledAssignmentJoinField(bool includeTableName = false) {

            return FnBilledAssignmentGUID(includeTableName);
        }

        public string FnRecordGUID(bool includeTableName = false) {

            return FnHardwareGUID(includeTableName);
        }
    }
}
