/*
 * Registers a menu entry under the ConfiguredItem parent with one list view, whose label also keys
 * its security limits and search group through the inherited helpers.
 */
namespace Unique.CAIRS.Menus
{
	public class BulkImportProject : MenuBase
	{
	        public const string SharedMetaKey = "BulkImportProject";
	        public const string SharedDbKey = "BulkImportProject";
		
		public BulkImportProject()
			: base("BulkImportProject", "Bulk Import Project")
		{
			PrimaryTableSchemaKey = "BulkImportProject";
			Description = "Create a project to import or update multiple set devices from a spreadsheet.";
			ControlKey = "Standard";
			ParentKey = "ConfiguredItem";
		}
		 
		public override void AddViewListItems()
		{
			// No DoSearchGroup override is declared here, so the search group comes from the
			// inherited implementation.
			AddViewListItem("Bulk Import Project", "BulkImportProject.List", "BulkImportProject.LIST", "BulkImportProject", DoSecurityLimits("Bulk Import Project"), DoSearchGroup("Bulk Import Project"));
		}

	}
	 
}
