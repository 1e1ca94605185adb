/*
 * Extends SchemaName so callers using IRecordBilledAssignmentSchemaName see this table as
 * ItemType.Land_Radio. They join on BilledAssignmentGUID and take the item key from LandRadioGUID,
 * bare or qualified as requested.
 */
using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.DTO.Table.BilledAssignment;



namespace Unique.DTO.Table.BilledAssignmentLandRadioAssoc {
    public class SchemaCustom : SchemaName, IRecordBilledAssignmentSchemaName {

        public ItemType BillableItemType() {

            return ItemType.Land_Radio;
        }


        public string BilledAssignmentJoinField(bool includeTableName = false) {

            return FnBilledAssignmentGUID(includeTableName);
        }

        public string FnRecordGUID(bool includeTableName = false) {

            return FnLandRadioGUID(includeTableName);
        }
    }
}
