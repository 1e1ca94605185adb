/*
 * Exposes a fixed set of action keys, one per basic data operation, each the text
 * "CALTETIXTelephonyArea." plus an upper-case verb, through the IActionClass properties.
 * GetAllActions returns a fresh Hashtable filled by AddBasic.AddBasicActionsToHashTable. Because
 * AddSubActions is empty, setting includeSubActions adds no keys from this class.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using UtilBase=Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{

    public class CALTETIXTelephonyArea : IActionClass, IActionBasic
    {
        #region Constants
        public const string ClassName = "CALTETIXTelephonyArea";
        public const string Insert    = "CALTETIXTelephonyArea.INSERT";
        /// <summary>
        /// The only key here with three segments: Insert plus ".BEGIN".
        /// </summary>
        public const string InsertBegin = "CALTETIXTelephonyArea.INSERT.BEGIN";
        public const string Update    = "CALTETIXTelephonyArea.UPDATE";
        public const string Delete    = "CALTETIXTelephonyArea.DELETE";
        public const string List      = "CALTETIXTelephonyArea.LIST";
        public const string Select    = "CALTETIXTelephonyArea.SELECT";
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
            // The formatter is given the runtime type name, not the ClassName constant, though the
            // two are equal here.
            get { return UtilBase.StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
        }

        public Hashtable GetAllActions(Boolean includeSubActions)
        {
            Hashtable hstActions = new Hashtable();

            // Passes this instance, which exposes the six key properties defined above.
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            if (includeSubActions) AddSubActions(hstActions);

            // The table is returned even when it holds only the basic keys.
            return hstActions;
        }

        //--------------------------------------------------------------------------------------------------------------
        private void AddSubActions(Hashtable hstActions)
        {
        }
        #endregion
    }
}
