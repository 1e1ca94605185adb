/*
 * Defines a menu under StandardSetRoot over the StandardSetDevice schema, with one list view of
 * primary numbers.
 */
namespace Unique.CAIRS.Menus
{
	public class StandardSetDevice : MenuBase
	{
	        public const string SharedMetaKey = "StandardSetDevice";
	        public const string SharedDbKey = "StandardSetDevice";
		
		public StandardSetDevice()
			: base("StandardSetDevice", "Standard Set Device")
		{
			PrimaryTableSchemaKey = "StandardSetDevice";
			Description = "Standard Set Devices and related data, such as connectivity, standard directory, buttons, related configured items, and accounting, as well as equipment and services.  Standard sets are not directly associated with a specific switch, but switch-specific data can be associated with these sets.";
			ControlKey = "Standard";
			// Matches StandardSetRoot's SharedMetaKey, and StandardSetRoot adds this menu as its
			// second child.
			ParentKey = "StandardSetRoot";
		}
		 
		public override void AddViewListItems()
		{
			// The label and fourth argument differ from SharedDbKey, so security and search are
			// keyed by "Standard Set Primary Number".
			AddViewListItem("Standard Set Primary Number", "StandardSetDevice.List", "StandardSetDevice.LIST", "StandardSetPrimaryNumber", DoSecurityLimits("Standard Set Primary Number"), DoSearchGroup("Standard Set Primary Number"));
		}

	}
	 
}
