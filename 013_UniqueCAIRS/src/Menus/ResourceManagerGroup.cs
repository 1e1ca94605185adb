/*
 * Registers a menu under Subscribers, backed by ResourceManagerMain, exposing two list views.
 */
namespace Unique.CAIRS.Menus
{
	public class ResourceManagerGroup : MenuBase
	{
	        public const string SharedMetaKey = "ResourceManagerGroup";
	        public const string SharedDbKey = "Resource Manager Group";
		
		public ResourceManagerGroup()
			: base("Resource Manager Group", "Resource Manager Group")
		{
			PrimaryTableSchemaKey = "ResourceManagerMain";
			Description = "Manage the information relating to the individual(s) responsible for managing, evaluating, and approving purchases related to work orders (including Configuration Packages).";
			ControlKey = "Standard";
			ParentKey = "Subscribers";
		}
		 
		public override void AddViewListItems()
		{
			// The list key carries an "Actions." prefix, and the fourth argument matches
			// PrimaryTableSchemaKey.
			AddViewListItem("Resource Manager Main", "ResourceManagerMain.List", "Actions.ResourceManagerMain.LIST", "ResourceManagerMain", DoSecurityLimits("Resource Manager Main"), DoSearchGroup("Resource Manager Main"));
			// The label "RMSub Main" and fourth argument "RMSubMain" are used as written, while
			// the view and list keys point at ResourceManager instead.
			AddViewListItem("RMSub Main", "ResourceManager.List", "ResourceManager.LIST", "RMSubMain", DoSecurityLimits("RMSub Main"), DoSearchGroup("RMSub Main"));
		}

	}
	 
}
