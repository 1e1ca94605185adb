/*
 * Supplies action-key strings for one group and puts them in a Hashtable on request: six basic
 * ones named "CALTETIXUser.<VERB>" and three extra list keys under "CALTETIXUser.LIST.".
 * GetAllActions creates the table and has AddBasic add the basic keys read through this instance.
 * It adds the three list keys only when includeSubActions is true. Each extra key is registered
 * with the same Facade, DAO and Model execution values.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using UtilBase=Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{

    public class CALTETIXUser : IActionClass, IActionBasic
    {
        #region Constants
        public const string ClassName = "CALTETIXUser";
        public const string Insert    = "CALTETIXUser.INSERT";
        public const string InsertBegin = "CALTETIXUser.INSERT.BEGIN";
        public const string Update    = "CALTETIXUser.UPDATE";
        public const string Delete    = "CALTETIXUser.DELETE";
        public const string List      = "CALTETIXUser.LIST";
        public const string Select    = "CALTETIXUser.SELECT";
		
		/// <summary>
		/// All three extra keys extend the List value with one more segment.
		/// CALTETIXUserAddressAssoc has its own, separate "CALTETIXUserAddressAssoc.LIST" key.
		/// </summary>
		public const string ListRelatedUsers	    = "CALTETIXUser.LIST.RelatedUsers";
		public const string ListUserAddressAssoc    = "CALTETIXUser.LIST.UserAddressAssoc";
		public const string ListUserAddress		    = "CALTETIXUser.LIST.UserAddress";
        #endregion

        #region IActionClass Members

        public string DeleteKey	
        {
            get { return Delete;	}
        }
		
        public string InsertBeginKey	
        {
            get { return InsertBegin;	}
        }
		
        public string InsertKey	
        {
            get { return Insert;	}
        }
		
        public string ListKey	
        {
            get { return List;	}
        }
		
        public string SelectKey	
        {
            get { return Select;	}
        }
		
        public string UpdateKey	
        {
            get { return Update;	}
        }

        public string ActionGroupName
        {
            get { return UtilBase.StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
        }

        public Hashtable GetAllActions(Boolean includeSubActions)
        {
            Hashtable hstActions = new Hashtable();

            // Runs before AddSubActions, so the basic entries are added first.
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            if (includeSubActions) AddSubActions(hstActions);

            return hstActions;
        }

        //--------------------------------------------------------------------------------------------------------------
        private void AddSubActions(Hashtable hstActions)
        {
			// A new list key needs both a constant above and its own call here. A constant alone
			// is never passed to AddBasic.
			AddBasic.AddActionToHashTable(hstActions, ListUserAddress, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListUserAddressAssoc, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListRelatedUsers, Execute.Facade, Execute.DAO, Execute.Model);
        }
        #endregion
    }
}
