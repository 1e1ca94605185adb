/*
 * Defines a Views menu under Subscribers over the SubscriberMain schema, with nine list views
 * covering subscriber records, access requests, billing, notes and TCOMain groups. Each view's
 * label is handed to the inherited security and search helpers, and no search override exists
 * here.
 */
namespace Unique.CAIRS.Menus
{
	public class SubscriberListings : MenuBase
	{
	        public const string SharedMetaKey = "SubscriberListings";
	        public const string SharedDbKey = "Subscriber Listings";

		/// <summary>
		/// The first base argument repeats SharedDbKey, while the second, "Subscribers", equals the
		/// ParentKey set below.
		/// </summary>
		public SubscriberListings()
			: base("Subscriber Listings", "Subscribers")
		{
			PrimaryTableSchemaKey = "SubscriberMain";
			Description = "A group of people that may be responsible for equipment, services, or calls";
			ControlKey = "Views";
			ParentKey = "Subscribers";
		}
		 
		public override void AddViewListItems()
		{
			// Only this view's fourth argument matches PrimaryTableSchemaKey, and its view key
			// follows the DisplayBasicMenuView pattern also used by ServiceManager and SiteLevels.
			AddViewListItem("Subscriber Main", "DisplayBasicMenuView.SubscriberMain", "Subscribers.LIST", "SubscriberMain", DoSecurityLimits("Subscriber Main"), DoSearchGroup("Subscriber Main"));
			AddViewListItem("Sp Access Request", "SpAccessRequest.List", "Subscribers.LIST.SpAccessRequest", "SpAccessRequest", DoSecurityLimits("Sp Access Request"), DoSearchGroup("Sp Access Request"));
			AddViewListItem("Subscriber Billing Account View", "Auto.SubscriberListings.SubscriberBillingAccountView.List", "Subscribers.LIST.Summary", "SubscriberBillingAccountView", DoSecurityLimits("Subscriber Billing Account View"), DoSearchGroup("Subscriber Billing Account View"));
			// Its view and list keys come from AuthorizationCode and AuthorizationCodes rather
			// than Subscribers.
			AddViewListItem("Subscriber Billing Auth Code View", "AuthorizationCode.List.BySubscriber", "AuthorizationCodes.LIST.AuthToSubscriber", "SubscriberBillingAuthCodeView", DoSecurityLimits("Subscriber Billing Auth Code View"), DoSearchGroup("Subscriber Billing Auth Code View"));
			AddViewListItem("Subscriber Unofficial Detail", "Subscribers.List.ListUnofficialDetail", "Subscribers.LIST.ListUnofficialDetail", "SubscriberUnofficialDetail", DoSecurityLimits("Subscriber Unofficial Detail"), DoSearchGroup("Subscriber Unofficial Detail"));
			AddViewListItem("Subscriber Account Current View", "Subscribers.List.ListAccountCurrent", "Subscribers.LIST.ListAccountCurrent", "SubscriberAccountCurrentView", DoSecurityLimits("Subscriber Account Current View"), DoSearchGroup("Subscriber Account Current View"));
			// The label "TCOMain" also serves as the fourth argument and as the security and
			// search key, used as written.
			AddViewListItem("TCOMain", "SubscriberManager.List.GroupListOnly", "TCOMain.LIST.ListTCOGroupInfoOnly", "TCOMain", DoSecurityLimits("TCOMain"), DoSearchGroup("TCOMain"));
			AddViewListItem("Subscriber Notes View", "SubscriberNotesView.List", "Subscribers.LIST.Notes", "SubscriberNotesView", DoSecurityLimits("Subscriber Notes View"), DoSearchGroup("Subscriber Notes View"));
			AddViewListItem("Subscriber Note Category", "SubscriberNoteCategory.List", "SubscriberNoteCategory.LIST", "SubscriberNoteCategory", DoSecurityLimits("Subscriber Note Category"), DoSearchGroup("Subscriber Note Category"));
		}
	}
}
