/*
 * Publishes the list-only action keys for ConfiguredSetsLocation: a plain list, a list of all, and
 * a summary list. It implements IActionSummaryList, so callers can read the summary key through
 * ListSummaryKey. Every other basic key is null. GetAllActions adds the basic actions, then the
 * two list variants when sub-actions are requested.
 */
using System.Collections;

using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Defines actions identifiers for object.
	/// </summary>
	public class ConfiguredSetsLocation : IActionClass, IActionBasic, IActionSummaryList
	{

		public const string ClassName = "ConfiguredSetsLocation";
		public const string List = "ConfiguredSetsLocation.LIST";
		/// <summary>
		/// ListAll and ListSummary extend the LIST verb with a suffix, so each is a separate key
		/// from List.
		/// </summary>
		public const string ListAll = "ConfiguredSetsLocation.LIST.All";
		public const string ListSummary = "ConfiguredSetsLocation.LIST.Summary";

		public string ActionGroupName
		{
			get
			{
				return StringManip.FormatVariableNameForDisplay(GetType().Name);
			}
		}

		public Hashtable GetAllActions(bool includeSubActions)
		{
			Hashtable hstActions = new Hashtable();
			AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

			if(includeSubActions)
			{
				// The two list variants go in only when includeSubActions is true, each with the
				// Facade, DAO and Model arguments.
				AddBasic.AddActionToHashTable(hstActions, ListAll, Execute.Facade, Execute.DAO, Execute.Model);
				AddBasic.AddActionToHashTable(hstActions, ListSummary, Execute.Facade, Execute.DAO, Execute.Model);
			}

			return hstActions;
		}			
		
        #region IActionBasic Members

        /// <summary>
        /// Every basic key except ListKey returns null, so this object has no delete, insert,
        /// select or update key.
        /// </summary>
        public string DeleteKey
        {
            get { return null; }
        }

        public string InsertBeginKey
        {
            get { return null; }
        }

        public string InsertKey
        {
            get { return null; }
        }

        public string ListKey
        {
            get { return List; }
        }

        public string SelectKey
        {
            get { return null; }
        }

        public string UpdateKey
        {
            get { return null; }
        }

        #endregion

        #region IActionSummaryList Members

        /// <summary>
        /// Returns the same string that GetAllActions registers as a sub-action.
        /// </summary>
        public string ListSummaryKey
        {
            get { return ListSummary; }
        }

        #endregion
    }
}
