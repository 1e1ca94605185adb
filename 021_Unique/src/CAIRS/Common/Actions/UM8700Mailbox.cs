/*
 * Defines six action-key constants for one group, each "UM8700Mailbox." followed by a verb, and
 * exposes them through the IActionClass properties. GetAllActions builds a fresh Hashtable and
 * lets AddBasic add the basic keys from this instance. AddSubActions has no body, so there are no
 * extra keys.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using UtilBase=Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{

    public class UM8700Mailbox : IActionClass, IActionBasic
    {
        #region Constants
        /// <summary>
        /// The prefix of every key below. The related UM8700Mailbox groups use longer prefixes,
        /// such as "UM8700MailboxCallProcessor.", so their keys never equal these.
        /// </summary>
        public const string ClassName = "UM8700Mailbox";
        public const string Insert    = "UM8700Mailbox.INSERT";
        public const string InsertBegin = "UM8700Mailbox.INSERT.BEGIN";
        public const string Update    = "UM8700Mailbox.UPDATE";
        public const string Delete    = "UM8700Mailbox.DELETE";
        public const string List      = "UM8700Mailbox.LIST";
        public const string Select    = "UM8700Mailbox.SELECT";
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
            // Passes the runtime type name, so a subclass would get its own display name while
            // keeping these keys.
            get { return UtilBase.StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
        }

        public Hashtable GetAllActions(Boolean includeSubActions)
        {
            Hashtable hstActions = new Hashtable();

            // Is given this instance, whose key properties return the constants above.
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
