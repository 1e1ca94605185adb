/*
 * Defines a Views menu under ServiceManagement over the ServiceManagerConfiguration schema,
 * offering one configuration view and one view of pending run requests.
 */
namespace Unique.CAIRS.Menus
{
	public class ServiceManager : MenuBase
	{
	        public const string SharedMetaKey = "ServiceManager";
	        public const string SharedDbKey = "Service Manager";
		
		public ServiceManager()
			: base("Service Manager", "Service Manager")
		{
			PrimaryTableSchemaKey = "ServiceManagerConfiguration";
			Description = "Use to view Service Manager and set Wait & Cycle times.";
			ControlKey = "Views";
			// Matches the SharedMetaKey of ServiceManagement, which adds this menu through its
			// AddChildListItems.
			ParentKey = "ServiceManagement";
		}
		 
		public override void AddViewListItems()
		{
			AddViewListItem("Service Manager Configuration", "DisplayBasicMenuView.ServiceManagerConfiguration", "ServiceManagerConfiguration.LIST", "ServiceManagerConfiguration", DoSecurityLimits("Service Manager Configuration"), DoSearchGroup("Service Manager Configuration"));
			// The list key ends in AllProcess, and the fourth argument,
			// ServiceManagerPendingRunRequests, is not taken from PrimaryTableSchemaKey.
			AddViewListItem("Service Manager Pending Run Requests", "ServiceManagerRuntime.List.All", "ServiceManagerRuntime.LIST.AllProcess", "ServiceManagerPendingRunRequests", DoSecurityLimits("Service Manager Pending Run Requests"), DoSearchGroup("Service Manager Pending Run Requests"));
		}
	}
}
