/*
 * Holds the basic action keys for one group as constants such as "CALTETIXZone.INSERT" and
 * "CALTETIXZone.SELECT", and exposes them through the six IActionClass key properties.
 * GetAllActions asks AddBasic to fill a new Hashtable from this instance. There are no extra keys,
 * so AddSubActions is empty.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using UtilBase=Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{

    public class CALTETIXZone : IActionClass, IActionBasic
    {
        #region Constants
        /// <summary>
        /// Every key below starts with this text and a dot.
        /// </summary>
        public const string ClassName = "CALTETIXZone";
        public const string Insert    = "CALTETIXZone.INSERT";
        public const string InsertBegin = "CALTETIXZone.INSERT.BEGIN";
        public const string Update    = "CALTETIXZone.UPDATE";
        public const string Delete    = "CALTETIXZone.DELETE";
        public const string List      = "CALTETIXZone.LIST";
        public const string Select    = "CALTETIXZone.SELECT";
        #endregion

        #region IActionClass Members

        public string DeleteKey	
        {
            // Each key property returns its constant unchanged, so DeleteKey is always
            // "CALTETIXZone.DELETE".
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

            // Is given this instance, which exposes the six key properties, and the caller's flag.
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            if (includeSubActions) AddSubActions(hstActions);

            // Returns a new table on every call.
            return hstActions;
        }

        //--------------------------------------------------------------------------------------------------------------
        private void AddSubActions(Hashtable hstActions)
        {
        }
        #endregion
    }
}
