/*
 * Registers the Service Provider menu under Inventory with one list view, reusing its two
 * constants throughout.
 */
namespace Unique.CAIRS.Menus
{
	public class ServiceProvider : MenuBase
	{
	        public const string SharedMetaKey = "ServiceProvider";
	        public const string SharedDbKey = "Service Provider";
		
		public ServiceProvider()
			: base("Service Provider", "Service Provider")
		{
			PrimaryTableSchemaKey = SharedMetaKey;
			Description = "Manage the information relating to your Service Providers.";
			ControlKey = "Standard";
			ParentKey = "Inventory";
		}
		 
		public override void AddViewListItems()
		{
			// SharedDbKey supplies the label and the security and search keys, while SharedMetaKey
			// supplies the fourth argument.
			AddViewListItem(SharedDbKey, "ServiceProvider.List", "ServiceProvider.LIST", SharedMetaKey, DoSecurityLimits(SharedDbKey), DoSearchGroup(SharedDbKey));
		}
	}
}
