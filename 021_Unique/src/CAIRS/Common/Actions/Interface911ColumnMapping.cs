/*
 * Defines the six standard action-name strings for the Interface911ColumnMapping group, each being
 * ClassName plus a verb suffix such as "Interface911ColumnMapping.INSERT". The IActionClass
 * properties expose them, and GetAllActions registers them.
 */
using System.Collections;

namespace Unique.CAIRS.Common.Actions
{
	public class Interface911ColumnMapping : Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic
	{
		#region 7.10.4 Project Code Actions
		public const string ClassName = "Interface911ColumnMapping";
	    public const string Insert = ClassName + ".INSERT";
	    public const string InsertBegin = ClassName + ".INSERT.BEGIN";
	    public const string Update = ClassName + ".UPDATE";
	    public const string Delete = ClassName + ".DELETE";
	    public const string List = ClassName + ".LIST";
	    public const string Select = ClassName + ".SELECT";
	    #endregion
        // End of 7.10.4 Project Code

        #region IActionClass Members

        public string DeleteKey
	    {
	        // Returns the const Delete, so code holding only the interface reads the same string
	        // as code using the constant directly.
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
            // Reads GetType().Name at run time, so a renamed or derived class shows a different
            // group name.
            get { return Unique.Utilities.StringManip.FormatVariableNameForDisplay(GetType().Name); }
        }

        /// <summary>
        /// Returns a new Hashtable on each call. The includeSubActions branch adds nothing of its
        /// own, so the flag only reaches the standard helper and the result holds only what that
        /// helper adds.
        /// </summary>
        public Hashtable GetAllActions(bool includeSubActions)
        {
			Hashtable actionHashTable = new Hashtable();

			// Standard Actions
            AddBasic.AddBasicActionsToHashTable(actionHashTable, this, includeSubActions);

			// Project Actions
			if (includeSubActions == true)
			{

            }

            return actionHashTable;
	    }

		#endregion
	}
}
