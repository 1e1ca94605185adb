/*
 * Registers an export menu for set types under SwitchMain, with one list view over the SetType
 * schema.
 */
namespace Unique.CAIRS.Menus
{
	public class SetExport : MenuBase
	{
	        public const string SharedMetaKey = "SetExport";
	        public const string SharedDbKey = "SetExport";
		
		public SetExport()
			: base("SetExport", "Export Set Type")
		{
			PrimaryTableSchemaKey = "SetType";
			Description = "Export Set Types";
			ControlKey = "Standard";
			ParentKey = "SwitchMain";
		}
		 
		public override void AddViewListItems()
		{
			// SetTypeManagementUtility uses the same label and fourth argument but different view
			// and list keys.
			AddViewListItem("Set Type", "SetExport.List", "SetExport.LIST", "SetType", DoSecurityLimits("Set Type"), DoSearchGroup("Set Type"));
		}

	}
	 
}
