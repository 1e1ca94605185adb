/*
 * Adapts the general-task association schema to the billed-assignment interfaces. It tags the
 * table as ItemType.General_Task and routes the join-column and record-column requests to the
 * inherited column-name builders.
 */
using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.DTO.Table.BilledAssignment;



namespace Unique.DTO.Table.BilledAssignmentGeneralTaskAssoc {
    public class SchemaCustom : SchemaName, IRecordBilledAssignmentSchemaName, ISchemaBillAssignAssocItemTable {

        public ItemType BillableItemType() {

            return ItemType.General_Task;
        }


        public string BilledAssignmentJoinField(bool includeTableName = false) {

            return FnBilledAssignmentGUID(includeTableName);
        }

        public string FnRecordGUID(bool includeTableName = false) {

            return FnGeneralTaskGUID(includeTableName);
        }
    }

}
