/*
 * Adds a menu under Import, with no primary table schema and EnabledInCairs7 cleared, listing one
 * summary view of raw connectivity import rows.
 */
namespace Unique.CAIRS.Menus
{
	public class ReviewRawConnectivityImport : MenuBase
	{
	        public const string SharedMetaKey = "ReviewRawConnectivityImport";
	        public const string SharedDbKey = "Review Raw Connectivity Import";
		
		public ReviewRawConnectivityImport()
			: base("Review Raw Connectivity Import", "Review Raw Connectivity Import")
		{
			PrimaryTableSchemaKey = "";
			Description = "Review raw connectivity data that was imported through the Import External Data menu.";
			ControlKey = "Standard";
			ParentKey = "Import";
			EnabledInCairs7 = false;
		}
		 
		public override void AddViewListItems()
		{
			// The view key follows the pattern Auto, SharedMetaKey, fourth argument, List, so
			// renaming either part leaves this literal to be changed by hand.
			AddViewListItem("Connectivity Import Raw Detail", "Auto.ReviewRawConnectivityImport.ConnectivityImportRawDetail.List", "ConnectivityImportRawDetail.LIST.Summary", "ConnectivityImportRawDetail", DoSecurityLimits("Connectivity Import Raw Detail"), DoSearchGroup("Connectivity Import Raw Detail"));
		}

	}
	 
}
