/*
 * Builds a submenu under ConfiguredItem whose only job is to add twelve child menus for set
 * devices, directories and groups.
 */
namespace Unique.CAIRS.Menus
{
	public class SetManagement : MenuBase
	{
	        public const string SharedMetaKey = "SetManagement";
	        public const string SharedDbKey = "Set Management";
		
		public SetManagement()
			: base("Set Management", "Set Management")
		{
			PrimaryTableSchemaKey = "";
			Description = "Manage information relating to the configured set (telephone) devices.  Including Multiline Hunt Groups, Call Pickup Groups, Intercom Groups, Office Hunt Groups, Feature Packages and Set Templates.";
			ControlKey = "SubMenu";
			ParentKey = "ConfiguredItem";
		}
		 
		public override void AddChildListItems()
		{
// Two calls share this line, ConfiguredSets first and then Directory; children are added in
// statement order, so moving either call changes that order.
AddChildListItem(new ConfiguredSets()); 			AddChildListItem(new Directory());
			AddChildListItem(new PublishedDirectory());
			AddChildListItem(new ActivePrimaryPublishedDirectory());
			AddChildListItem(new MultilineHuntGroups());
			AddChildListItem(new CallPickupGroups());
			AddChildListItem(new IntercomGroups());
			AddChildListItem(new OfficeHuntGroups());
			AddChildListItem(new DistributionGroups());
			// SetTemplates names "SetManagement" as its ParentKey, which matches this class's
			// SharedMetaKey.
			AddChildListItem(new SetTemplates());
			AddChildListItem(new FeaturePackages());
			AddChildListItem(new FeatureKeyTemplates());
		}

	}
	 
}
