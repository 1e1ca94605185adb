/*
 * Defines a menu under VendorInvoicesandMedia with no primary table schema and one system setting
 * attached, offering two list views over unbilled and billed rejected call records.
 */
namespace Unique.CAIRS.Menus
{
	public class RejectedImportedCalls : MenuBase
	{
	        public const string SharedMetaKey = "RejectedImportedCalls";
	        /// <summary>
	        /// SharedDbKey, not SharedMetaKey, matches the first base constructor argument.
	        /// </summary>
	        public const string SharedDbKey = "Rejected Imported Calls";
		
		public RejectedImportedCalls()
			: base("Rejected Imported Calls", "Rejected Imported Calls")
		{
			PrimaryTableSchemaKey = "";
			Description = "View rejected imported calls by number and update accounting information.";
			ControlKey = "Standard";
			ParentKey = "VendorInvoicesandMedia";
			EnabledInCairs7 = false;
            // Maps the setting name "Use Enhanced Customer Codes" to a one-element list holding
            // the string "True", so the value is text rather than a bool.
            SystemSettingsVisibility = new System.Collections.Generic.Dictionary<string, System.Collections.Generic.List<string>>() { { "Use Enhanced Customer Codes", new System.Collections.Generic.List<string> { "True" } } };
		}
		 
		public override void AddViewListItems()
		{
			// Each label is passed unchanged to DoSecurityLimits and DoSearchGroup, so renaming a
			// label changes the key handed to both helpers.
			AddViewListItem("Dynamic Enhanced Unbilled Vendor Rejected Calls", "DynamicEnhancedUnbilledVendorRejectedCalls.List", "VendorInvoice.LIST.ImportedCallRecordUnbilledByDefaultAccount", "DynamicEnhancedUnbilledVendorRejectedCalls", DoSecurityLimits("Dynamic Enhanced Unbilled Vendor Rejected Calls"), DoSearchGroup("Dynamic Enhanced Unbilled Vendor Rejected Calls"));
			AddViewListItem("Dynamic Enhanced Billed Vendor Call Rejected", "DynamicEnhancedBilledVendorCallRejected.List", "VendorInvoice.LIST.ImportedCallRecordBilledByAccount", "DynamicEnhancedBilledVendorCallRejected", DoSecurityLimits("Dynamic Enhanced Billed Vendor Call Rejected"), DoSearchGroup("Dynamic Enhanced Billed Vendor Call Rejected"));
		}

	}
	 
}
