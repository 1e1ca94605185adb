using System;
using Unique.Lib.NPoco;
using Unique.Meta.BaseRule;
using Unique.Utilities;

namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// After an edit is saved: when the edited field is the one a CreateBillingRecords rule names
    /// its billed assignments by, the record's billed assignments take the new value as their
    /// Item_Number_or_Name.
    /// </summary>
    public class UpdateItemNumberOrNameFromDataRule
    {
        private readonly CreateBillingRecordsRuleHelper _Helper;
        private readonly RecordChange _Change;

        public UpdateItemNumberOrNameFromDataRule(CreateBillingRecordsRuleHelper helper, RecordChange change)
        {
            _Helper = helper;
            _Change = change;
        }

        public void UpdateItemNumberOrName()
        {
            if (!string.Equals(_Change.FieldName, _Helper.FieldName, StringComparison.OrdinalIgnoreCase))
            {
                return;
            }
            DatabaseCalls.ExecuteQuery(Sql.Builder.Append("UPDATE BilledAssignment SET Item_Number_or_Name = @0 WHERE GUID IN (SELECT BilledAssignmentGUID FROM " +
                UpdateRecordFromDataRule.QuoteIdentifier(_Helper.AssociationTable) + " WHERE " + UpdateRecordFromDataRule.QuoteIdentifier(_Helper.AssociationField) + " = @1)",
                _Change.Values.NewValue, _Change.SystemRecordReferenceGUID));
        }
    }
}
