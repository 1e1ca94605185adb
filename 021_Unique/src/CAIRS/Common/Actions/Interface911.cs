/*
 * Defines the action-name strings for the Interface911 group and hands them to a shared registry.
 * Every name is built by appending a suffix to ClassName. The six IActionClass properties return
 * the standard names. GetAllActions fills a fresh Hashtable with the standard actions, plus three
 * project actions when sub-actions are requested.
 */
using System.Collections;

namespace Unique.CAIRS.Common.Actions
{
	public class Interface911 : Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic
	{
		#region 7.10.4 Project Code Actions
		/// <summary>
		/// Prefix of every action string in this class, so changing it renames all of them. These
		/// are const values, so other assemblies that read them keep the old text until they are
		/// rebuilt.
		/// </summary>
		public const string ClassName = "Interface911";
	    public const string Insert = ClassName + ".INSERT";
	    public const string InsertBegin = ClassName + ".INSERT.BEGIN";
	    public const string Update = ClassName + ".UPDATE";
	    public const string Delete = ClassName + ".DELETE";
	    public const string List = ClassName + ".LIST";
	    public const string Select = ClassName + ".SELECT";
        /// <summary>
        /// Built on List rather than ClassName, so the value is "Interface911.LIST.LOADDIALPLAN".
        /// CreateInterface likewise becomes "Interface911.UPDATE.CREATEINTERFACE".
        /// </summary>
        public const string LoadDialPlan = List + ".LOADDIALPLAN";
        public const string CreateInterface = Update + ".CREATEINTERFACE";
        /// <summary>
        /// The suffix keeps its mixed case, giving "Interface911.UPDATE.UpdateLastGeneratedList".
        /// Hashtable compares string keys case-sensitively by default, so this exact casing
        /// matters.
        /// </summary>
        public const string UpdateLastGeneratedList =  Update +  ".UpdateLastGeneratedList";
		#endregion
        // End of 7.10.4 Project Code

        #region IActionClass Members

        public string DeleteKey
	    {
	        get
	        {
	            return Delete;
	        }
	    }

	    public string InsertBeginKey
	    {
	        get
	        {
	            return InsertBegin;
	        }
	    }

	    public string InsertKey
	    {
	        get
	        {
	            return Insert;
	        }
	    }

	    public string ListKey
	    {
	        get
	        {
	            return List;
	        }
	    }

	    public string SelectKey
	    {
	        get
	        {
	            return Select;
	        }
	    }

	    public string UpdateKey
	    {
	        get
	        {
	            return Update;
	        }
	    }

	    #endregion

		#region IActionBasic Members
        
        public string ActionGroupName
		{
            get { return Unique.Utilities.StringManip.FormatVariableNameForDisplay(GetType().Name); }
        }

        public Hashtable GetAllActions(bool includeSubActions)
        {
			Hashtable actionHashTable = new Hashtable();

			// Standard Actions
            AddBasic.AddBasicActionsToHashTable(actionHashTable, this, includeSubActions);

			// Project Actions
			if (includeSubActions == true)
			{
                // These three are added only when includeSubActions is true; with false the table
                // holds only what the standard helper adds.
                AddBasic.AddActionToHashTable(actionHashTable, LoadDialPlan, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
                AddBasic.AddActionToHashTable(actionHashTable, CreateInterface, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
                AddBasic.AddActionToHashTable(actionHashTable, UpdateLastGeneratedList, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
            }

            return actionHashTable;
	    }

		#endregion
	}
}
