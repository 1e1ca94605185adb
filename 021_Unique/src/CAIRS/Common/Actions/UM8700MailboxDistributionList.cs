/*
 * Supplies six basic action-key strings for one group, each "UM8700MailboxDistributionList." plus
 * an upper-case verb, through the IActionClass properties. GetAllActions creates a new Hashtable
 * and passes it, with this instance and the caller's flag, to AddBasic. It adds no further keys
 * because AddSubActions is empty.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using UtilBase=Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{

    public class UM8700MailboxDistributionList : IActionClass, IActionBasic
    {
        #region Constants
        /// <summary>
        /// Begins with "UM8700Mailbox" but continues, so its keys stay distinct from the
        /// UM8700Mailbox group's keys.
        /// </summary>
        public const string ClassName = "UM8700MailboxDistributionList";
        public const string Insert    = "UM8700MailboxDistributionList.INSERT";
        public const string InsertBegin = "UM8700MailboxDistributionList.INSERT.BEGIN";
        public const string Update    = "UM8700MailboxDistributionList.UPDATE";
        public const string Delete    = "UM8700MailboxDistributionList.DELETE";
        public const string List      = "UM8700MailboxDistributionList.LIST";
        public const string Select    = "UM8700MailboxDistributionList.SELECT";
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
            // The type name is read at run time rather than taken from ClassName.
            get { return UtilBase.StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
        }

        public Hashtable GetAllActions(Boolean includeSubActions)
        {
            Hashtable hstActions = new Hashtable();

            // The sole source of entries; the returned table holds only what this helper adds.
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // Calls the empty AddSubActions when the flag is true.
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
