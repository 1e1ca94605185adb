/*
 * Defines six action-key constants for one group: "UM8700PasswordReset." followed by INSERT,
 * INSERT.BEGIN, UPDATE, DELETE, LIST or SELECT. Each is exposed through an IActionClass property.
 * GetAllActions builds a new Hashtable from AddBasic and this instance. AddSubActions is empty, so
 * includeSubActions adds no keys here.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using UtilBase=Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{

    public class UM8700PasswordReset : IActionClass, IActionBasic
    {
        #region Constants
        /// <summary>
        /// Every key below starts with this text and a dot, and an added key follows the same
        /// pattern.
        /// </summary>
        public const string ClassName = "UM8700PasswordReset";
        public const string Insert    = "UM8700PasswordReset.INSERT";
        public const string InsertBegin = "UM8700PasswordReset.INSERT.BEGIN";
        public const string Update    = "UM8700PasswordReset.UPDATE";
        public const string Delete    = "UM8700PasswordReset.DELETE";
        public const string List      = "UM8700PasswordReset.LIST";
        public const string Select    = "UM8700PasswordReset.SELECT";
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
            // Returns the constant unchanged, as do the other five key properties.
            get { return Select;	}
        }
		
        public string UpdateKey	
        {
            get { return Update;	}
        }

        public string ActionGroupName
        {
            // The formatter gets GetType().Name, which equals ClassName only while the class keeps
            // its current name.
            get { return UtilBase.StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
        }

        public Hashtable GetAllActions(Boolean includeSubActions)
        {
            Hashtable hstActions = new Hashtable();

            // Receives this instance and the caller's flag; it is the only code that adds entries.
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
