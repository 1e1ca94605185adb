/*
 * Publishes the UserCertificate action keys: delete, list, select and update, plus three list
 * variants that filter by profile, site, or both. The insert and insert-begin properties return
 * string.Empty even though Insert and InsertBegin constants are declared. GetAllActions adds the
 * basic set through AddBasic. It then adds the three list variants when includeSubActions is true.
 */
using System.Collections;

using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Defines actions identifiers for object.
	/// </summary>
	public class UserCertificate : IActionClass, IActionBasic
	{
		public const string ClassName = "UserCertificate";

		public const string Insert = "UserCertificate.INSERT";
		public const string InsertBegin = "UserCertificate.INSERT.BEGIN";
		public const string Update = "UserCertificate.UPDATE";
		public const string Delete = "UserCertificate.DELETE";
		public const string List = "UserCertificate.LIST";
		public const string Select = "UserCertificate.SELECT";
		/// <summary>
		/// The three list variants keep the LIST verb; the WithProfile, WithSite and
		/// WithSiteAndProfile suffixes keep them apart.
		/// </summary>
		public const string ListUserCertWithProfile = "UserCertificate.LIST.WithProfile";
		public const string ListUserCertWithSite = "UserCertificate.LIST.WithSite";
		public const string ListUserCertWithSiteAndProfile = "UserCertificate.LIST.WithSiteAndProfile";

        /// <summary>
        /// Delete action
        /// </summary>
        public string DeleteKey
        {
            get{ return Delete; }
        }
		
        /// <summary>
        /// Insert action
        /// </summary>
        public string InsertBeginKey
        {
            // Returns string.Empty, so the InsertBegin constant is reached only by referring to it
            // directly.
            get{ return string.Empty; }
        }

        /// <summary>
        /// Insert action
        /// </summary>
        public string InsertKey
        {
            // Likewise string.Empty, so Insert is never exposed through this property.
            get{ return string.Empty; }
        }

        /// <summary>
        /// Get a list of actions to add/delete/edit .
        /// </summary>
        public string ListKey
        {
            get{ return List; }
        }

		/// <summary>
        /// Select action
        /// </summary>
        public string SelectKey
        {
            get{ return Select; }
        }

        /// <summary>
        /// Update action
        /// </summary>
        public string UpdateKey
        {
            get{ return Update; }
        }

		public string ActionGroupName
		{
			get
			{
				// Built from the runtime type name, so a subclass would report its own name.
				return StringManip.FormatVariableNameForDisplay(GetType().Name);
			}
		}

		public Hashtable GetAllActions(bool includeSubActions)
		{
			Hashtable hstActions = new Hashtable();
            // The basic actions go in first; a new table is built on each call.
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);
            		
            if(includeSubActions)
			{
					// The three list variants get the same Execute.Facade, Execute.DAO and
					// Execute.Model arguments, in the order they are declared.
					AddBasic.AddActionToHashTable(hstActions, ListUserCertWithProfile, Execute.Facade, Execute.DAO, Execute.Model);
					AddBasic.AddActionToHashTable(hstActions, ListUserCertWithSite, Execute.Facade, Execute.DAO, Execute.Model);
					AddBasic.AddActionToHashTable(hstActions, ListUserCertWithSiteAndProfile, Execute.Facade, Execute.DAO, Execute.Model);
			}						 
			return hstActions;
		}
	}
}
