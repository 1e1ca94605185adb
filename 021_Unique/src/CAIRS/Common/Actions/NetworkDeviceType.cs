/*
 * Provides the basic action keys for one group, each the text "NetworkDeviceType." with a verb
 * appended, and hands this instance to AddBasic to fill a new Hashtable. No extra keys exist, so
 * AddSubActions is empty and includeSubActions changes nothing in this class's own code.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using UtilBase=Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{

    public class NetworkDeviceType : IActionClass, IActionBasic
    {
        #region Constants
        /// <summary>
        /// Distinct from NetworkDevice's prefix, since "NetworkDeviceType." and "NetworkDevice."
        /// differ before the verb.
        /// </summary>
        public const string ClassName = "NetworkDeviceType";
        public const string Insert    = "NetworkDeviceType.INSERT";
        /// <summary>
        /// Insert extended with ".BEGIN"; both are separate keys.
        /// </summary>
        public const string InsertBegin = "NetworkDeviceType.INSERT.BEGIN";
        public const string Update    = "NetworkDeviceType.UPDATE";
        public const string Delete    = "NetworkDeviceType.DELETE";
        public const string List      = "NetworkDeviceType.LIST";
        public const string Select    = "NetworkDeviceType.SELECT";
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
            // The formatter gets the runtime type name, which equals ClassName only while the
            // class keeps its name.
            get { return UtilBase.StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
        }

        public Hashtable GetAllActions(Boolean includeSubActions)
        {
            Hashtable hstActions = new Hashtable();

            // The only source of entries in the returned table.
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
