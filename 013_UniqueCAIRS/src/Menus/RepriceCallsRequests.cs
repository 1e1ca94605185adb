/*
 * Adds a menu under CallsMediaImports, backed by the UCE_RepriceCalls_Request table schema, with
 * one list view for reprice requests.
 */
namespace Unique.CAIRS.Menus
{
	public class RepriceCallsRequests : MenuBase
	{
	        public const string SharedMetaKey = "RepriceCallsRequests";
	        public const string SharedDbKey = "Reprice Calls Requests";
		
		public RepriceCallsRequests()
			: base("Reprice Calls Requests", "Reprice Calls Requests")
		{
			PrimaryTableSchemaKey = "UCE_RepriceCalls_Request";
			Description = "View status and history for reprice calls requests.";
			ControlKey = "Standard";
			ParentKey = "CallsMediaImports";
		}
		 
		public override void AddViewListItems()
		{
			// The fourth argument repeats PrimaryTableSchemaKey, while the label uses a spaced
			// form that is passed to the security and search helpers.
			AddViewListItem("UCE Reprice Calls Request", "RepriceCallsRequest.List", "RepriceCallsRequest.LIST", "UCE_RepriceCalls_Request", DoSecurityLimits("UCE Reprice Calls Request"), DoSearchGroup("UCE Reprice Calls Request"));
		}

	}
	 
}
