/*
 * Declares every action key for subscribers and builds the table through which the action
 * framework finds them. Keys are compile-time strings of ClassName, an ActionKey segment and
 * usually a dotted suffix. The basic six keys and the summary list key are also exposed through
 * the IActionBasic and IActionSummaryList properties. GetAllActions creates a new Hashtable per
 * call and lets AddBasicActionsToHashTable fill it from this instance. It adds the profile list
 * unconditionally, and adds the long list of sub-actions only when includeSubActions is true.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	public class Subscribers : IActionClass, IActionBasic, IActionSummaryList
	{
		//Class Definition
		public const string ClassName = "Subscribers";


		//Actions (Key Above) 
		public const string Insert = ClassName + ActionKey.Insert;
		public const string InsertBegin = ClassName + ActionKey.InsertBegin;
		public const string Update = ClassName + ActionKey.Update;
		public const string Delete = ClassName + ActionKey.Delete;
		public const string List = ClassName + ActionKey.List;
		public const string Select = ClassName + ActionKey.Select;

		#region Additional Actions
		/// <summary>
		/// Built from the List segment plus ActionKey.Summary rather than a literal suffix.
		/// ListSummaryKey returns it to satisfy IActionSummaryList.
		/// </summary>
		public const string ListSummary = ClassName + ActionKey.List + ActionKey.Summary;
		public const string SelectForWorkOrders = ClassName + ActionKey.Select + ".SelectForWorkOrders";
		public const string RemoveAccountFromSubscriber = ClassName + ActionKey.Update + ".RemoveAccountFromSubscriber";

		/// <summary>
		/// Unlike the other keys, this one has no ActionKey segment: it is ClassName followed
		/// directly by the suffix.
		/// </summary>
		public const string OtherThanLoggedInSubscriberInfo = ClassName + ".OtherThanLoggedInSubscriberInfo";

		/// <summary>
		/// NonTCO, NonRM and BySite are List keys told apart only by their suffix.
		/// </summary>
		public const string ListNonTCO = ClassName + ActionKey.List + ".NonTCO";
		public const string ListNonRM = ClassName + ActionKey.List + ".NonRM";
		public const string ListBySite = ClassName + ActionKey.List + ".BySite";

		public const string AddFromADD = ClassName + ActionKey.Insert + ".AddFromADD";

		public const string GetSubByName = ClassName + ActionKey.List + ".GetSubByName";
		public const string OpenNewWorkOrder = ClassName + ActionKey.List + ".OpenNewWorkOrder";
		/// <summary>
		/// The constant's name carries a Portal_ prefix, but its key string ends in .IsAuthorized
		/// under the Select segment.
		/// </summary>
		public const string Portal_IsAuthorized = ClassName + ActionKey.Select + ".IsAuthorized";
		public const string GetSubscriberID = ClassName + ActionKey.List + ".GetSubscriberID";

		public const string GetAccountOwnerInfo = ClassName + ActionKey.List + ".GetAccountOwnerInfo";
		public const string GetLoggedInUserInfo = ClassName + ActionKey.List + ".GetLoggedInUserInfo";
		/// <summary>
		/// Uses the Update segment and a suffix without Get. It therefore differs from
		/// GetLoggedInUserInfo in both segment and suffix, even though the names look alike.
		/// </summary>
		public const string UpdateLoggedInUserInfo = ClassName + ActionKey.Update + ".LoggedInUserInfo";

		public const string GetSubscriberAccountInfo = ClassName + ActionKey.List + ".GetSubscriberAccountInfo";
		public const string GetSubscriberManagerAccountInfo = ClassName + ActionKey.List + ".GetSubscriberManagerAccountInfo";

		public const string ListSetDevices = ClassName + ActionKey.List + ".SetDevices";
		public const string SelectSubscriberByUserName = ClassName + ActionKey.Select + ".ByUserName";

		/// <summary>
		/// The TCO and RM GUID lookups and the combined association list are registered together
		/// below as sub-actions.
		/// </summary>
		public const string GetTCOGuidForSubscriber = ClassName + ActionKey.List + ".GetTCOGuid";
		public const string GetRMGuidForSubscriber = ClassName + ActionKey.List + ".GetRMGuid";
		public const string ListWithTCOandRMAssoc = ClassName + ActionKey.List + ".ListWithTCOandRMAssoc";

		//for wireless
		public const string ListOfficial = ClassName + ActionKey.List + ".Official";
		public const string ListUnofficial= ClassName + ActionKey.List + ".Unofficial";
		public const string ListUnofficialDetail = ClassName + ActionKey.List + ".ListUnofficialDetail";
		public const string ListAccountCurrent = ClassName + ActionKey.List + ".ListAccountCurrent";
		public const string ListProfile = ClassName + ActionKey.List + ".Profile";
		public const string ListNotes = ClassName + ActionKey.List + ".Notes";
		public const string ListTCOManagers = ClassName + ActionKey.List + ".TCOManagers";

		//For SharePoint access request

		public const string SpAccessRequest= ClassName + ActionKey.List+ ".SpAccessRequest";
			


		#endregion


		public string DeleteKey
		{
			get { return Delete; }
		}

		public string InsertBeginKey
		{
			get { return InsertBegin; }
		}

		public string InsertKey
		{
			get { return Insert; }
		}

		public string ListKey
		{
			get { return List; }
		}

		public string SelectKey
		{
			get { return Select; }
		}

		public string UpdateKey
		{
			get { return Update; }
		}


		/// <summary>
		/// Required by IActionSummaryList. GetAllActions registers this key among the sub-actions,
		/// so the summary list is absent when includeSubActions is false.
		/// </summary>
		public string ListSummaryKey
		{
			get { return ListSummary; }
		}


		public string ActionGroupName
		{
			get { return GetType().Name.FormatVariableNameForDisplay(); }
		}

		public Hashtable GetAllActions(bool includeSubActions)
		{
			var hstActions = new Hashtable();

			hstActions.AddBasicActionsToHashTable(this, includeSubActions);

			// Registered outside the includeSubActions check, so the profile list is in the table
			// even when only basic actions are requested.
			hstActions.AddActionToHashTable(ListProfile, Execute.Facade, Execute.DAO, Execute.Model);

			// Everything in this block is skipped when includeSubActions is false. The table then
			// holds only what the basic registration adds, plus ListProfile.
			if (includeSubActions)
			{
				#region SubActions

				// Every sub-action here is registered with the same Execute.Facade, Execute.DAO
				// and Execute.Model arguments; only the key differs.
				hstActions.AddActionToHashTable(ListNonTCO, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(ListNonRM, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(ListBySite, Execute.Facade, Execute.DAO, Execute.Model);

				hstActions.AddActionToHashTable(Portal_IsAuthorized, Execute.Facade, Execute.DAO, Execute.Model);

				hstActions.AddActionToHashTable(GetSubscriberID, Execute.Facade, Execute.DAO, Execute.Model);

				hstActions.AddActionToHashTable(GetAccountOwnerInfo, Execute.Facade, Execute.DAO, Execute.Model);

				hstActions.AddActionToHashTable(GetLoggedInUserInfo, Execute.Facade, Execute.DAO, Execute.Model);

				hstActions.AddActionToHashTable(UpdateLoggedInUserInfo, Execute.Facade, Execute.DAO, Execute.Model);

				hstActions.AddActionToHashTable(GetSubscriberAccountInfo, Execute.Facade, Execute.DAO, Execute.Model);

				hstActions.AddActionToHashTable(GetSubscriberManagerAccountInfo, Execute.Facade, Execute.DAO, Execute.Model);

				hstActions.AddActionToHashTable(ListSetDevices, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(SelectSubscriberByUserName, Execute.Facade, Execute.DAO, Execute.Model);

				hstActions.AddActionToHashTable(GetTCOGuidForSubscriber, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(GetRMGuidForSubscriber, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(ListWithTCOandRMAssoc, Execute.Facade, Execute.DAO, Execute.Model);

				//For Wireless
				hstActions.AddActionToHashTable(ListOfficial, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(ListUnofficial, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(ListUnofficialDetail, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(ListAccountCurrent, Execute.Facade, Execute.DAO, Execute.Model);
				// Registered through the ListSummaryKey property, which returns the same
				// ListSummary constant.
				hstActions.AddActionToHashTable(ListSummaryKey, Execute.Facade, Execute.DAO, Execute.Model);

				hstActions.AddActionToHashTable(OtherThanLoggedInSubscriberInfo, Execute.Facade, Execute.DAO, Execute.Model);

				hstActions.AddActionToHashTable(RemoveAccountFromSubscriber, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(ListNotes, Execute.Facade, Execute.DAO, Execute.Model);

				hstActions.AddActionToHashTable(SpAccessRequest, Execute.Facade, Execute.DAO, Execute.Model);

				hstActions.AddActionToHashTable(SelectForWorkOrders, Execute.Facade, Execute.DAO, Execute.Model);


		        hstActions.AddActionToHashTable(ListTCOManagers, Execute.Facade, Execute.DAO, Execute.Model);


		        #endregion
            }
			// The table is a local created in this call and is not stored on the instance, so each
			// caller gets its own.
			return hstActions;
		}
	}
}
