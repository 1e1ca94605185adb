/*
 * Supplies the action keys for one group as constants prefixed "NetworkDevice." and collects them
 * into a Hashtable: six for basic operations and one extended list key. GetAllActions has AddBasic
 * add the basic keys through this instance. Only when includeSubActions is true does it add
 * LoadConnectivity via AddActionStandard.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using UtilBase=Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{

    public class NetworkDevice : IActionClass, IActionBasic
    {
        #region Constants
        public const string ClassName = "NetworkDevice";
        public const string Insert    = "NetworkDevice.INSERT";
        public const string InsertBegin = "NetworkDevice.INSERT.BEGIN";
        public const string Update    = "NetworkDevice.UPDATE";
        public const string Delete    = "NetworkDevice.DELETE";
        public const string List      = "NetworkDevice.LIST";
        public const string Select    = "NetworkDevice.SELECT";
		
		/// <summary>
		/// Extends the List value with a ".LoadConnectivity" segment, though the field name does
		/// not start with List.
		/// </summary>
		public const string LoadConnectivity = "NetworkDevice.LIST.LoadConnectivity";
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
            // The formatter receives the runtime type name, so a subclass would report its own
            // name.
            get { return UtilBase.StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
        }

        public Hashtable GetAllActions(Boolean includeSubActions)
        {
            Hashtable hstActions = new Hashtable();

            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // When the flag is false, LoadConnectivity is left out of the returned table.
            if (includeSubActions) AddSubActions(hstActions);

            return hstActions;
        }

        //--------------------------------------------------------------------------------------------------------------
        private void AddSubActions(Hashtable hstActions)
        {
			// Registered with the key alone, not with explicit Facade, DAO and Model execution
			// values.
			AddBasic.AddActionStandard(hstActions, LoadConnectivity);
        }
        #endregion
    }
}
