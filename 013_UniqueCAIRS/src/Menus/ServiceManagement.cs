/*
 * Groups four child menus under SystemAdmin; unlike Security, its ControlKey is Standard rather
 * than SubMenu.
 */
namespace Unique.CAIRS.Menus
{
	public class ServiceManagement : MenuBase
	{
	        public const string SharedMetaKey = "ServiceManagement";
	        public const string SharedDbKey = "Service Management";
		
		public ServiceManagement()
			: base("Service Management", "Service Management")
		{
			PrimaryTableSchemaKey = "";
			Description = "View and manage service and service errors within the system";
			ControlKey = "Standard";
			ParentKey = "SystemAdmin";
		}
		 
		public override void AddChildListItems()
		{
			AddChildListItem(new GeneralErrorLog());
			AddChildListItem(new EmailErrorLog());
			// ServiceManager's own ParentKey is "ServiceManagement", which matches this class's
			// SharedMetaKey.
			AddChildListItem(new ServiceManager());
			AddChildListItem(new ActivityLogConversionTask());
		}
	}
}
