/*
 * Adds a menu under Import, with no primary table schema and EnabledInCairs7 cleared, listing one
 * summary view of translated connectivity import rows.
 */
namespace Unique.CAIRS.Menus
{
	public class ReviewTranslatedConnectivityImport : MenuBase
	{
	        public const string SharedMetaKey = "ReviewTranslatedConnectivityImport";
	        public const string SharedDbKey = "Review Translated Connectivity Import";
		
		public ReviewTranslatedConnectivityImport()
			: base("Review Translated Connectivity Import", "Review Translated Connectivity Import")
		{
			PrimaryTableSchemaKey = "";
			Description = "Review imported connectivity data that was translated from the raw connectivity import data.";
			ControlKey = "Standard";
			ParentKey = "Import";
			EnabledInCairs7 = false;
		}
		 
		public override void AddViewListItems()
		{
			// The second segment of this view key does not spell out SharedMetaKey in full, so the
			// key must be copied as written rather than derived from the class's constants.
			AddViewListItem("Connectivity Import Detail List", "Auto.ReviewTranslatedConnectivityIm.ConnectivityImportDetailList.List", "ConnectivityImportDetail.LIST.Summary", "ConnectivityImportDetailList", DoSecurityLimits("Connectivity Import Detail List"), DoSearchGroup("Connectivity Import Detail List"));
		}

	}
	 
}
