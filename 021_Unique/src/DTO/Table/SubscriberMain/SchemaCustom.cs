using Unique.DTO;
using Unique.DTO.Table;
using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.DTO.Table.BilledAssignment;

namespace Unique.DTO.Table.SubscriberMain
{
    /// <summary>
    /// Schema class for table SubscriberMain
    /// </summary>
    [SkipUniqueCodeRegen]
    public class SchemaCustom : SchemaName , IRecordBilledAssignmentSchemaName {
        /// <summary>
        /// Returns the billable item type of the record
        /// </summary>
        public Unique.DTO.Table.BilledAssignment.ItemType BillableItemType() {
            return Unique.DTO.Table.BilledAssignment.ItemType.Subscriber;
        }

        /// <summary>
        /// Returns the expression joining first and last name for billed assignments
        /// </summary>
        public string BilledAssignmentJoinField(bool includeTableName = false) {
            // Returns a SQL expression, not a value. With the prefix it reads
            // "SubscriberMain.First_Name +' '+ SubscriberMain.Last_Name".
            return FnFirstName(includeTableName) + " +' '+ " + FnLastName(includeTableName);
        }

        /// <summary>
        /// Returns the field holding the record's GUID
        /// </summary>
        public string FnRecordGUID(bool includeTableName = false) {
            // Exposes the GUID column under the name the billed-assignment schema interface
            // expects.
            return FnGUID(includeTableName);
        }
    }
}
