/*
 * Declares the basic action keys for one group, built as "UM8700MailboxSubscriber." with a verb
 * such as INSERT or LIST, and returns them through the six key properties. GetAllActions lets
 * AddBasic fill a fresh Hashtable from this instance. AddSubActions is empty, so no extended keys
 * exist.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using UtilBase=Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{

    public class UM8700MailboxSubscriber : IActionClass, IActionBasic
    {
        #region Constants
        /// <summary>
        /// The shared prefix of every key below, and equal to the current type name.
        /// </summary>
        public const string ClassName = "UM8700MailboxSubscriber";
        public const string Insert    = "UM8700MailboxSubscriber.INSERT";
        /// <summary>
        /// The Insert value with ".BEGIN" appended.
        /// </summary>
        public const string InsertBegin = "UM8700MailboxSubscriber.INSERT.BEGIN";
        public const string Update    = "UM8700MailboxSubscriber.UPDATE";
        public const string Delete    = "UM8700MailboxSubscriber.DELETE";
        public const string List      = "UM8700MailboxSubscriber.LIST";
        public const string Select    = "UM8700MailboxSubscriber.SELECT";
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
            // Uses the runtime type name, so a subclass would get its own display name.
            get { return UtilBase.StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
        }

        public Hashtable GetAllActions(Boolean includeSubActions)
        {
            Hashtable hstActions = new Hashtable();

            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // Has no effect on the result for this group.
            if (includeSubActions) AddSubActions(hstActions);

            // A new table on each call.
            return hstActions;
        }

        //--------------------------------------------------------------------------------------------------------------
        private void AddSubActions(Hashtable hstActions)
        {
        }
        #endregion
    }
}
