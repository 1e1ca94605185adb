/*
 * Exposes the six basic action keys of one group, each "NetworkDevicePortType." plus a verb,
 * through the IActionClass properties and gathers them in a Hashtable. AddSubActions is empty, so
 * GetAllActions returns whatever AddBasic.AddBasicActionsToHashTable adds to the new table.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using UtilBase=Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{

    public class NetworkDevicePortType : IActionClass, IActionBasic
    {
        #region Constants
        /// <summary>
        /// Starts with "NetworkDevicePort" but continues with "Type", and that full text is the
        /// prefix of every key here. These keys therefore never equal NetworkDevicePort keys:
        /// "NetworkDevicePortType.INSERT" differs from "NetworkDevicePort.INSERT".
        /// </summary>
        public const string ClassName = "NetworkDevicePortType";
        public const string Insert    = "NetworkDevicePortType.INSERT";
        public const string InsertBegin = "NetworkDevicePortType.INSERT.BEGIN";
        public const string Update    = "NetworkDevicePortType.UPDATE";
        public const string Delete    = "NetworkDevicePortType.DELETE";
        public const string List      = "NetworkDevicePortType.LIST";
        public const string Select    = "NetworkDevicePortType.SELECT";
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
            // Uses GetType().Name, not ClassName, as the input to the formatter.
            get { return UtilBase.StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
        }

        public Hashtable GetAllActions(Boolean includeSubActions)
        {
            Hashtable hstActions = new Hashtable();

            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // Adds no keys for this group.
            if (includeSubActions) AddSubActions(hstActions);

            // A separate table is returned on each call.
            return hstActions;
        }

        //--------------------------------------------------------------------------------------------------------------
        private void AddSubActions(Hashtable hstActions)
        {
        }
        #endregion
    }
}
