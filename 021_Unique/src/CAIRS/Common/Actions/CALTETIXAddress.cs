/*
 * Supplies fixed action-key strings of the form "CALTETIXAddress.<VERB>" and hands them to the
 * shared AddBasic helpers to build a table of actions. GetAllActions creates a new Hashtable and
 * lets AddBasic add the basic keys read through this instance. Only when includeSubActions is true
 * does it add the two extra list keys, each with explicit Facade, DAO and Model execution values.
 * Nothing is cached between calls, so each call returns a separate table.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using UtilBase=Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{

    public class CALTETIXAddress : IActionClass, IActionBasic
    {
        #region Constants
        /// <summary>
        /// Matches the type name, but ActionGroupName reads GetType().Name, so renaming the class
        /// changes the group name and leaves these literal keys as they are.
        /// </summary>
        public const string ClassName = "CALTETIXAddress";
        public const string Insert    = "CALTETIXAddress.INSERT";
        public const string InsertBegin = "CALTETIXAddress.INSERT.BEGIN";
        public const string Update    = "CALTETIXAddress.UPDATE";
        public const string Delete    = "CALTETIXAddress.DELETE";
        public const string List      = "CALTETIXAddress.LIST";
        public const string Select    = "CALTETIXAddress.SELECT";
		
		/// <summary>
		/// Each extra key extends the List value with one more segment, so it keeps the
		/// "CALTETIXAddress.LIST" prefix.
		/// </summary>
		public const string ListAddressStation	= "CALTETIXAddress.LIST.AddressStation";
		public const string ListAddressUsers	= "CALTETIXAddress.LIST.AddressUsers";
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

            // Runs first, so the basic keys are in the table before any sub-action key is added.
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            if (includeSubActions) AddSubActions(hstActions);

            return hstActions;
        }

        //--------------------------------------------------------------------------------------------------------------
        private void AddSubActions(Hashtable hstActions)
        {
			// Both extra keys use the same three execution values. A new list key needs its own
			// constant above with the "CALTETIXAddress.LIST." prefix and its own call here.
			AddBasic.AddActionToHashTable(hstActions, ListAddressStation, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListAddressUsers, Execute.Facade, Execute.DAO, Execute.Model);
        }
        #endregion
    }
}
