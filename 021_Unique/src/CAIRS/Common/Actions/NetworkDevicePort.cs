/*
 * Defines action keys for one group as constants prefixed "NetworkDevicePort.": six basic keys
 * plus seven extended ones under the LIST, UPDATE or DELETE segments. GetAllActions creates a new
 * Hashtable and lets AddBasic add the basic keys read through this instance. Only when
 * includeSubActions is true does it register all seven extended keys with AddActionStandard. A new
 * extended key needs both a constant here and its own call in AddSubActions.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using UtilBase=Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{

    public class NetworkDevicePort : IActionClass, IActionBasic
    {
        #region Constants
        public const string ClassName = "NetworkDevicePort";
        public const string Insert    = "NetworkDevicePort.INSERT";
        public const string InsertBegin = "NetworkDevicePort.INSERT.BEGIN";
        public const string Update    = "NetworkDevicePort.UPDATE";
        public const string Delete    = "NetworkDevicePort.DELETE";
        public const string List      = "NetworkDevicePort.LIST";
        public const string Select    = "NetworkDevicePort.SELECT";
		
		/// <summary>
		/// The value ends in ".ForSetup", not in the field's name. The string, not the field name,
		/// is what is passed to AddActionStandard.
		/// </summary>
		public const string ListForPort			= "NetworkDevicePort.LIST.ForSetup";
		public const string ListForConnection	= "NetworkDevicePort.LIST.ForConnection";
		public const string LoadSinglePort		= "NetworkDevicePort.LIST.LoadSinglePort";
		public const string LoadConnectionDetail = "NetworkDevicePort.LIST.LoadConnectionDetail";
		public const string ListPortType		= "NetworkDevicePort.LIST.PortType";

		/// <summary>
		/// These two extend Update and Delete instead of List, so they start with
		/// "NetworkDevicePort.UPDATE." and "NetworkDevicePort.DELETE." respectively.
		/// </summary>
		public const string SaveConnection	= "NetworkDevicePort.UPDATE.Connection";
		public const string Disconnect		= "NetworkDevicePort.DELETE.Disconnect";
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

            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // With the flag false, none of the seven extended keys are added.
            if (includeSubActions) AddSubActions(hstActions);

            return hstActions;
        }

        //--------------------------------------------------------------------------------------------------------------
        private void AddSubActions(Hashtable hstActions)
        {
			// Called in a different order from the declarations above, but every extended constant
			// is passed exactly once.
			AddBasic.AddActionStandard(hstActions, ListForPort);
			AddBasic.AddActionStandard(hstActions, ListForConnection);
			AddBasic.AddActionStandard(hstActions, LoadSinglePort);
			AddBasic.AddActionStandard(hstActions, SaveConnection);
			AddBasic.AddActionStandard(hstActions, Disconnect);
			AddBasic.AddActionStandard(hstActions, LoadConnectionDetail);
			AddBasic.AddActionStandard(hstActions, ListPortType);
        }
        #endregion
    }
}
