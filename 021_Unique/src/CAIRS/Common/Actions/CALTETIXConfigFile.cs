/*
 * Defines action-key strings for one group, each the class name followed by a verb such as
 * ".INSERT" or ".SELECT", and assembles them into a Hashtable on demand. GetAllActions starts from
 * an empty table and has AddBasic add the basic keys through this instance. It then adds
 * GenerateLivePreview only when includeSubActions is true.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using UtilBase=Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{

    public class CALTETIXConfigFile : IActionClass, IActionBasic
    {
        #region Constants
        public const string ClassName = "CALTETIXConfigFile";
        public const string Insert    = "CALTETIXConfigFile.INSERT";
        public const string InsertBegin = "CALTETIXConfigFile.INSERT.BEGIN";
        public const string Update    = "CALTETIXConfigFile.UPDATE";
        public const string Delete    = "CALTETIXConfigFile.DELETE";
        public const string List      = "CALTETIXConfigFile.LIST";
        public const string Select    = "CALTETIXConfigFile.SELECT";
		
		/// <summary>
		/// Extends the Select value "CALTETIXConfigFile.SELECT" with a ".LivePreview" segment. It
		/// is only in the table when sub-actions are requested.
		/// </summary>
		public const string GenerateLivePreview	= "CALTETIXConfigFile.SELECT.LivePreview";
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
            // The display name comes from GetType().Name, not from ClassName, so the two agree
            // only while the class keeps its current name and is not subclassed.
            get { return UtilBase.StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
        }

        public Hashtable GetAllActions(Boolean includeSubActions)
        {
            Hashtable hstActions = new Hashtable();

            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            if (includeSubActions) AddSubActions(hstActions);

            return hstActions;
        }

        //--------------------------------------------------------------------------------------------------------------
        private void AddSubActions(Hashtable hstActions)
        {
			// Registered with explicit Facade, DAO and Model execution values rather than through
			// AddActionStandard.
			AddBasic.AddActionToHashTable(hstActions, GenerateLivePreview, Execute.Facade, Execute.DAO, Execute.Model);
        }
        #endregion
    }
}
