/*
 * Defines the action keys for one group as constant strings of the form "CALTETIXSetType.<VERB>",
 * plus one extended select key, and gathers them into a Hashtable. GetAllActions first lets
 * AddBasic add the basic keys from this instance. Then, only when includeSubActions is true, it
 * adds SelectImage through AddActionStandard.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using UtilBase=Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{

    public class CALTETIXSetType : IActionClass, IActionBasic
    {
        #region Constants
        /// <summary>
        /// Every key below begins with this same text followed by a dot. For example, Select is
        /// "CALTETIXSetType" plus ".SELECT".
        /// </summary>
        public const string ClassName = "CALTETIXSetType";
        public const string Insert    = "CALTETIXSetType.INSERT";
        public const string InsertBegin = "CALTETIXSetType.INSERT.BEGIN";
        public const string Update    = "CALTETIXSetType.UPDATE";
        public const string Delete    = "CALTETIXSetType.DELETE";
        public const string List      = "CALTETIXSetType.LIST";
        public const string Select    = "CALTETIXSetType.SELECT";
		
		/// <summary>
		/// Extends the Select value with an "Image" segment, so it must keep the
		/// "CALTETIXSetType.SELECT" prefix.
		/// </summary>
		public const string SelectImage	= "CALTETIXSetType.SELECT.Image";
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
            // Reads the type name at run time, so a subclass would report its own name while still
            // returning this class's keys.
            get { return UtilBase.StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
        }

        public Hashtable GetAllActions(Boolean includeSubActions)
        {
            Hashtable hstActions = new Hashtable();

            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // Skipped when includeSubActions is false, so SelectImage is then missing from the
            // returned table.
            if (includeSubActions) AddSubActions(hstActions);

            // The caller owns the returned table; nothing here keeps a reference to it.
            return hstActions;
        }

        //--------------------------------------------------------------------------------------------------------------
        private void AddSubActions(Hashtable hstActions)
        {
			// Registered with the key alone. CALTETIXAddress and CALTETIXUser instead pass the Facade, DAO
			// and Model execution values explicitly.
			AddBasic.AddActionStandard(hstActions, SelectImage);
        }
        #endregion
    }
}
