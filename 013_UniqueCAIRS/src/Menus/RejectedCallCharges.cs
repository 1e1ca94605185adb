/*
 * Registers two vendor call-charge views, unbilled and billed, under "VendorInvoicesandMedia" with
 * an empty primary schema key. EnabledInCairs7 is off, and SystemSettingsVisibility pairs the
 * setting "Use Enhanced Customer Codes" with the string "True". DoSearchGroup is not overridden,
 * so both views get MenuBase groups.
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
    public class RejectedCallCharges : MenuBase
    {
        public const string SharedMetaKey = "RejectedCallCharges";
        public const string SharedDbKey = "Rejected Call Charges";

        /// <summary>
        /// SharedDbKey "Rejected Call Charges" goes first and "Rejected Imported Charges" second,
        /// so the two base arguments differ.
        /// </summary>
        public RejectedCallCharges() : base(SharedDbKey, "Rejected Imported Charges")
        {
            PrimaryTableSchemaKey = "";
            Description = "View rejected imported charges by number and update accounting information.";
            ControlKey = "Standard";
            ParentKey = "VendorInvoicesandMedia";
            EnabledInCairs7 = false; //turn off CAIRS 7
            SystemSettingsVisibility = new Dictionary<string, List<string>>()
            {
                { "Use Enhanced Customer Codes", new List<string>{"True"}}
            };
        }

        public override void AddViewListItems()
        {
            // Each schema key is the view name with spaces removed, and both action keys sit under
            // VendorInvoice.LIST.
            AddViewListItem("Dynamic Enhanced Unbilled Vendor Rejected Call Charges", "DynamicEnhancedUnbilledVendorRejectedCallCharges.List", "VendorInvoice.LIST.UnbilledRejectedCallCharges", "DynamicEnhancedUnbilledVendorRejectedCallCharges", DoSecurityLimits("Dynamic Enhanced Unbilled Vendor Rejected Call Charges"), DoSearchGroup("Dynamic Enhanced Unbilled Vendor Rejected Call Charges"));
            AddViewListItem("Dynamic Enhanced Billed Vendor Call Charge Rejected", "DynamicEnhancedBilledVendorCallChargeRejected.List", "VendorInvoice.LIST.BilledRejectedCallCharges", "DynamicEnhancedBilledVendorCallChargeRejected", DoSecurityLimits("Dynamic Enhanced Billed Vendor Call Charge Rejected"), DoSearchGroup("Dynamic Enhanced Billed Vendor Call Charge Rejected"));
        }
    }
}
