/*
 * Registers an export menu under SwitchMain over the SwitchScriptMain schema, with one list view.
 */
namespace Unique.CAIRS.Menus
{
	public class ScriptExport : MenuBase
	{
	        public const string SharedMetaKey = "ScriptExport";
	        public const string SharedDbKey = "ScriptExport";
		
		public ScriptExport()
			: base("ScriptExport", "Export WOPR Scripts")
		{
			PrimaryTableSchemaKey = "SwitchScriptMain";
			Description = "Export WOPR Scripts";
			ControlKey = "Standard";
			ParentKey = "SwitchMain";
		}
		 
		public override void AddViewListItems()
		{
			// The label differs from SharedDbKey, and the fourth argument matches
			// PrimaryTableSchemaKey.
			AddViewListItem("Switch Script Main", "ScriptExport.List", "ScriptExport.LIST", "SwitchScriptMain", DoSecurityLimits("Switch Script Main"), DoSearchGroup("Switch Script Main"));
		}

	}
	 
}
