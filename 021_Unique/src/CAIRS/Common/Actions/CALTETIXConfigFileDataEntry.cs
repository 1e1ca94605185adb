/*
 * Holds the six basic action keys for one group, each built as "CALTETIXConfigFileDataEntry." plus
 * a verb, and exposes them through the IActionClass key properties. GetAllActions asks AddBasic to
 * fill a new Hashtable from this instance. AddSubActions is empty, so includeSubActions only
 * matters to whatever the helper does with it.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using UtilBase=Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{

    public class CALTETIXConfigFileDataEntry : IActionClass, IActionBasic
    {
        #region Constants
        public const string ClassName = "CALTETIXConfigFileDataEntry";
        public const string Insert    = "CALTETIXConfigFileDataEntry.INSERT";
        /// <summary>
        /// Shares the ".INSERT" text of Insert and adds ".BEGIN", so the two keys differ only in
        /// that last segment.
        /// </summary>
        public const string InsertBegin = "CALTETIXConfigFileDataEntry.INSERT.BEGIN";
        public const string Update    = "CALTETIXConfigFileDataEntry.UPDATE";
        public const string Delete    = "CALTETIXConfigFileDataEntry.DELETE";
        public const string List      = "CALTETIXConfigFileDataEntry.LIST";
        public const string Select    = "CALTETIXConfigFileDataEntry.SELECT";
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
            // Uses the runtime type name, "CALTETIXConfigFileDataEntry" here, rather than ClassName.
            get { return UtilBase.StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
        }

        public Hashtable GetAllActions(Boolean includeSubActions)
        {
            Hashtable hstActions = new Hashtable();

            // Receives this instance, whose six properties return the constants above, together
            // with the caller's flag.
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // With AddSubActions empty, this call adds nothing. New extra keys for this group
            // belong there.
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
