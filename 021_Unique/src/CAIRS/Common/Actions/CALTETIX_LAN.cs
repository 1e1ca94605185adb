/*
 * Declares the basic action keys for one group, each "CALTETIX_LAN." followed by an upper-case
 * verb, and makes them available through the IActionClass key properties. GetAllActions builds a
 * new Hashtable and leaves its contents to AddBasic.AddBasicActionsToHashTable, since
 * AddSubActions has no body for this group.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using UtilBase=Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{

    public class CALTETIX_LAN : IActionClass, IActionBasic
    {
        #region Constants
        /// <summary>
        /// Includes the underscore, so every key below starts with exactly "CALTETIX_LAN.".
        /// </summary>
        public const string ClassName = "CALTETIX_LAN";
        public const string Insert    = "CALTETIX_LAN.INSERT";
        /// <summary>
        /// Insert followed by ".BEGIN", the only three-segment key here.
        /// </summary>
        public const string InsertBegin = "CALTETIX_LAN.INSERT.BEGIN";
        public const string Update    = "CALTETIX_LAN.UPDATE";
        public const string Delete    = "CALTETIX_LAN.DELETE";
        public const string List      = "CALTETIX_LAN.LIST";
        public const string Select    = "CALTETIX_LAN.SELECT";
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
            // The input here is the runtime type name "CALTETIX_LAN". A subclass would report its own
            // name instead.
            get { return UtilBase.StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
        }

        public Hashtable GetAllActions(Boolean includeSubActions)
        {
            Hashtable hstActions = new Hashtable();

            // Runs first and is the only source of entries in the returned table.
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // Adds nothing here; true and false give the same result from this class's own code.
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
