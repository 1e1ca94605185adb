/*
 * Defines the six basic action keys for one group as constants prefixed
 * "CALTETIXUserAddressAssoc." and returns them through the IActionClass properties and
 * GetAllActions. GetAllActions has AddBasic fill a new Hashtable from this instance. AddSubActions
 * adds nothing, so the result comes only from the helper.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using UtilBase=Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{

    /// <summary>
    /// Action keys for user-to-address link records. CALTETIXUser also defines a list key for the same
    /// links under its own "CALTETIXUser" prefix.
    /// </summary>
    public class CALTETIXUserAddressAssoc : IActionClass, IActionBasic
    {
        #region Constants
        /// <summary>
        /// Same text as the type name, and the prefix of every key in this class.
        /// </summary>
        public const string ClassName = "CALTETIXUserAddressAssoc";
        public const string Insert    = "CALTETIXUserAddressAssoc.INSERT";
        /// <summary>
        /// Insert with ".BEGIN" appended; the two are separate keys.
        /// </summary>
        public const string InsertBegin = "CALTETIXUserAddressAssoc.INSERT.BEGIN";
        public const string Update    = "CALTETIXUserAddressAssoc.UPDATE";
        public const string Delete    = "CALTETIXUserAddressAssoc.DELETE";
        public const string List      = "CALTETIXUserAddressAssoc.LIST";
        /// <summary>
        /// A different string from CALTETIXUser.ListUserAddressAssoc, so the two are separate keys even
        /// though they name the same kind of record.
        /// </summary>
        public const string Select    = "CALTETIXUserAddressAssoc.SELECT";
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
            // Built from the runtime type name rather than ClassName, so the two can drift apart
            // if the class is renamed.
            get { return UtilBase.StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
        }

        public Hashtable GetAllActions(Boolean includeSubActions)
        {
            Hashtable hstActions = new Hashtable();

            // The flag is forwarded unchanged, and it also decides the AddSubActions call that
            // follows.
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // Has no effect for this group, because AddSubActions has an empty body.
            if (includeSubActions) AddSubActions(hstActions);

            return hstActions;
        }

        //--------------------------------------------------------------------------------------------------------------
        private void AddSubActions(Hashtable hstActions)
        {
        }
        #endregion
    }
}
