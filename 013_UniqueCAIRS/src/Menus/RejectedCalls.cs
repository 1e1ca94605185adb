/*
 * Registers three call-record views under "CallsMediaImports", with an empty primary schema key
 * and EnabledInCairs7 off. Its SystemSettingsVisibility pairs
 * "Update_CallRecords_from_DirectoryLine" with the string "False", unlike the "True" lists in
 * RejectedCallCharges and TollTickets. No search group is overridden.
 */
using Unique.CAIRS;
using Unique.CAIRS.Common;
using Unique.CAIRS.Editing;
using Unique.CAIRS.Ajax;
using Unique.LMT.BusinessObjects;
using Unique.Meta;
using Unique.CAIRS.Conversion;
using System.Collections.Generic;
using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class RejectedCalls : MenuBase
    {
        public const string SharedMetaKey = "RejectedCalls";
        public const string SharedDbKey = "Rejected Calls";

        public RejectedCalls() : base(SharedDbKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "";
            Description = "View rejected numbers.";
            ControlKey = "Standard";
            ParentKey = "CallsMediaImports";
            EnabledInCairs7 = false; //turn off CAIRS 7
            SystemSettingsVisibility = new Dictionary<string, List<string>>()
            {
                { "Update_CallRecords_from_DirectoryLine", new List<string>{"False"}}
            };
        }

        public override void AddViewListItems()
        {
            // Schema keys are the view names with spaces removed, but view and action keys follow
            // no such rule. For example, "Call Record Unbilled By Account" uses view
            // CallRecordRejectedUnbilledDefaultAccount.List and action
            // ActiveCalls.LIST.UnbilledByDefaultAccountSummary.
            AddViewListItem("Missing Unbilled Call Record Accounts", "ActiveCalls.List.MissingUnbilledCallRecordAccounts", "ActiveCalls.LIST.MissingUnbilledCallRecordAccounts", "MissingUnbilledCallRecordAccounts", DoSecurityLimits("Missing Unbilled Call Record Accounts"), DoSearchGroup("Missing Unbilled Call Record Accounts"));
            AddViewListItem("Call Record Unbilled By Account", "CallRecordRejectedUnbilledDefaultAccount.List", "ActiveCalls.LIST.UnbilledByDefaultAccountSummary", "CallRecordUnbilledByAccount", DoSecurityLimits("Call Record Unbilled By Account"), DoSearchGroup("Call Record Unbilled By Account"));
            AddViewListItem("Dynamic Billing Billed Calls Summary", "DynamicBillingBilledCallsSummary.List", "ActiveCalls.LIST.DynamicBillingBilledCallsSummary", "DynamicBillingBilledCallsSummary", DoSecurityLimits("Dynamic Billing Billed Calls Summary"), DoSearchGroup("Dynamic Billing Billed Calls Summary"));
        }
    }
}
