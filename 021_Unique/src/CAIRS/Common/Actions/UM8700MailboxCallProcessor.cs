/*
 * Holds the basic action keys for one group as constants of the form
 * "UM8700MailboxCallProcessor.<VERB>" and serves them through the IActionClass key properties.
 * GetAllActions returns a new Hashtable filled by AddBasic.AddBasicActionsToHashTable.
 * AddSubActions is empty, so the includeSubActions flag adds nothing from here.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using UtilBase=Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{

    public class UM8700MailboxCallProcessor : IActionClass, IActionBasic
    {
        #region Constants
        public const string ClassName = "UM8700MailboxCallProcessor";
        public const string Insert    = "UM8700MailboxCallProcessor.INSERT";
        /// <summary>
        /// Insert extended with ".BEGIN", giving the only three-segment key in this class.
        /// </summary>
        public const string InsertBegin = "UM8700MailboxCallProcessor.INSERT.BEGIN";
        public const string Update    = "UM8700MailboxCallProcessor.UPDATE";
        public const string Delete    = "UM8700MailboxCallProcessor.DELETE";
        public const string List      = "UM8700MailboxCallProcessor.LIST";
        public const string Select    = "UM8700MailboxCallProcessor.SELECT";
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
            // SelectKey and the other five properties return their constants unchanged.
            get { return Select;	}
        }
		
        public string UpdateKey	
        {
            get { return Update;	}
        }

        public string ActionGroupName
        {
            // The formatter input is GetType().Name, which matches ClassName as long as the class
            // is not renamed or subclassed.
            get { return UtilBase.StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
        }

        public Hashtable GetAllActions(Boolean includeSubActions)
        {
            Hashtable hstActions = new Hashtable();

            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            if (includeSubActions) AddSubActions(hstActions);

            // Nothing is kept after the return; each call makes its own table.
            return hstActions;
        }

        //--------------------------------------------------------------------------------------------------------------
        private void AddSubActions(Hashtable hstActions)
        {
        }
        #endregion
    }
}
