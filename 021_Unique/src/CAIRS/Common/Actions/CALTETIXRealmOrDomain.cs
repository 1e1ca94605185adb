/*
 * Provides one constant per basic operation, each the text "CALTETIXRealmOrDomain." followed by a
 * verb, and returns them in a Hashtable built by the AddBasic helper. The group has no extra
 * actions: AddSubActions has no body, so the table holds only what AddBasicActionsToHashTable
 * adds.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using UtilBase=Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{

    public class CALTETIXRealmOrDomain : IActionClass, IActionBasic
    {
        #region Constants
        /// <summary>
        /// Written as a literal and not derived from the type, so it stays fixed if the class is
        /// renamed, while ActionGroupName would follow the new name.
        /// </summary>
        public const string ClassName = "CALTETIXRealmOrDomain";
        public const string Insert    = "CALTETIXRealmOrDomain.INSERT";
        public const string InsertBegin = "CALTETIXRealmOrDomain.INSERT.BEGIN";
        public const string Update    = "CALTETIXRealmOrDomain.UPDATE";
        public const string Delete    = "CALTETIXRealmOrDomain.DELETE";
        public const string List      = "CALTETIXRealmOrDomain.LIST";
        public const string Select    = "CALTETIXRealmOrDomain.SELECT";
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
            // A new table is built on every call, so adding or removing entries in one result does
            // not change another.
            Hashtable hstActions = new Hashtable();

            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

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
