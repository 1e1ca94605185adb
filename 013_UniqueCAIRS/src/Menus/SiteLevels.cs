/*
 * Defines a Views menu under SystemSettings over the SiteLevel schema with one list view.
 */
namespace Unique.CAIRS.Menus
{
	public class SiteLevels : MenuBase
	{
	        public const string SharedMetaKey = "SiteLevels";
	        public const string SharedDbKey = "Site Levels";
		
		public SiteLevels()
			: base("Site Levels", "Site Levels")
		{
			PrimaryTableSchemaKey = "SiteLevel";
			Description = "Administrator define the hierarchal relationship of sites, for example, Country, State, County, City.";
			ControlKey = "Views";
			ParentKey = "SystemSettings";
		}
		 
		public override void AddViewListItems()
		{
			// The first argument is SharedDbKey, "Site Levels", but the security and search
			// helpers receive "Site Level", so any DoSearchGroup override here would have to
			// switch on the singular form.
			AddViewListItem(SharedDbKey, "DisplayBasicMenuView.SiteLevel", "SiteLevel.LIST", "SiteLevel", DoSecurityLimits("Site Level"), DoSearchGroup("Site Level"));
		}
	}
}
