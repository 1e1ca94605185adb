/*
 * Defines a Views menu under SetManagement over the SetTemplate schema with one list view.
 */
namespace Unique.CAIRS.Menus
{
	public class SetTemplates : MenuBase
	{
	        public const string SharedMetaKey = "SetTemplates";
	        public const string SharedDbKey = "Set Templates";
		
		public SetTemplates()
			: base("Set Templates", "Set Templates")
		{
			PrimaryTableSchemaKey = "SetTemplate";
			Description = "Manage the templates to associate to sets.";
			ControlKey = "Views";
			// Matches SetManagement's SharedMetaKey, and SetManagement also adds this menu as a
			// child.
			ParentKey = "SetManagement";
		}
		 
		public override void AddViewListItems()
		{
			AddViewListItem("Set Template", "SetTemplate.List", "SetTemplate.LIST", "SetTemplate", DoSecurityLimits("Set Template"), DoSearchGroup("Set Template"));
		}

	}
	 
}
