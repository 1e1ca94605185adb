/*
 * Defines a menu under StandardSetRoot over the StandardDirectory schema, with a full list view
 * and a single-record view.
 */
namespace Unique.CAIRS.Menus
{
	public class StandardDirectory : MenuBase
	{
	        public const string SharedMetaKey = "StandardDirectory";
	        public const string SharedDbKey = "StandardDirectory";
		
		public StandardDirectory()
			: base("StandardDirectory", "Standard Directory")
		{
			PrimaryTableSchemaKey = "StandardDirectory";
			Description = "Directory listings and related data, such as connectivity, related configured items, and accounting, as well as equipment and services.  Standard directory listings are not directly associated with a specific switch, but switch-specific data can be associated with these listings.";
			ControlKey = "Standard";
			// StandardSetRoot adds this menu as a child, and its SharedMetaKey equals this
			// ParentKey.
			ParentKey = "StandardSetRoot";
		}
		 
		public override void AddViewListItems()
		{
			AddViewListItem("Standard Directory", "StandardDirectory.List", "Actions.StandardDirectory.LIST", "StandardDirectory", DoSecurityLimits("Standard Directory"), DoSearchGroup("Standard Directory"));
			// This shares the view key StandardDirectory.List with the line above, but uses a list
			// key without the Actions. prefix and its own fourth argument and label.
			AddViewListItem("Standard Directory Single Record", "StandardDirectory.List", "StandardDirectory.LIST", "StandardDirectorySingleRecord", DoSecurityLimits("Standard Directory Single Record"), DoSearchGroup("Standard Directory Single Record"));
		}

	}
	 
}
