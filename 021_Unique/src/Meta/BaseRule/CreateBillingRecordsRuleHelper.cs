namespace Unique.Meta.BaseRule
{
    /// <summary>
    /// The settings of a CreateBillingRecords data rule: the table's records are billed through
    /// BilledAssignment rows that AssociationTable ties to them (its AssociationField holds the
    /// record's GUID, its BilledAssignmentGUID the assignment), and FieldName is the record's
    /// field that names the assignment (BilledAssignment.Item_Number_or_Name).
    /// </summary>
    public class CreateBillingRecordsRuleHelper
    {
        public CreateBillingRecordsRuleHelper(RuleDefinition rule)
        {
            AssociationTable = rule.GetStringValue("AssociationTable");
            AssociationField = rule.GetStringValue("AssociationField");
            FieldName = rule.GetStringValue("FieldName");
        }

        /// <summary>The table tying the records to their billed assignments; empty when the rule names none.</summary>
        public string AssociationTable { get; private set; }

        /// <summary>The column of AssociationTable that holds the record's GUID.</summary>
        public string AssociationField { get; private set; }

        /// <summary>The record's field whose value names its billed assignments.</summary>
        public string FieldName { get; private set; }
    }
}
