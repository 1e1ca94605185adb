/*
 * Defines a Views menu under SwitchMain for set types and expansion modules, over the SetType
 * schema.
 */
namespace Unique.CAIRS.Menus
{
	public class SetTypeManagementUtility : MenuBase
	{
	        public const string SharedMetaKey = "SetTypeManagementUtility";
	        public const string SharedDbKey = "Set Type Management Utility";
		
		public SetTypeManagementUtility()
			: base("Set Type Management Utility", "Set Type Management Utility")
		{
			PrimaryTableSchemaKey = "SetType";
			Description = "Manage Set Types for Set Management.";
			ControlKey = "Views";
			ParentKey = "SwitchMain";
		}
		 
		public override void AddViewListItems()
		{
			// The view key here is SetType.InsertUpdate rather than a .List key, and SetExport
			// reuses the label "Set Type" with other keys.
			AddViewListItem("Set Type", "SetType.InsertUpdate", "SetType.LIST", "SetType", DoSecurityLimits("Set Type"), DoSearchGroup("Set Type"));
			AddViewListItem("Expansion Module", "SwitchExpansionModule.List", "SwitchExpansionModule.LIST", "ExpansionModule", DoSecurityLimits("Expansion Module"), DoSearchGroup("Expansion Module"));
		}

	}
	 
}
