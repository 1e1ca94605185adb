/*
 * Publishes the six basic action keys for StandardButton and builds them into a table.
 * GetAllActions adds the basic set through AddBasic. When asked, it calls GetSubActions, which
 * adds nothing.
 */
using System.Collections;

using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Defines actions identifiers for object.
	/// </summary>
	public class StandardButton : IActionClass, IActionBasic
	{
        public const string ClassName = "StandardButton";

        /// <summary>
        /// The keys follow ClassName plus a verb; the insert-begin step uses INSERT.BEGIN so it
        /// stays distinct from INSERT.
        /// </summary>
        public const string Insert = "StandardButton.INSERT";
        public const string InsertBegin = "StandardButton.INSERT.BEGIN";
        public const string Update = "StandardButton.UPDATE";
        public const string Delete = "StandardButton.DELETE";
        public const string List = "StandardButton.LIST";
        public const string Select = "StandardButton.SELECT";

		public string DeleteKey
		{
			get{ return Delete; }
		}
		
		public string InsertBeginKey
		{
			get{ return InsertBegin; }
		}

		public string InsertKey
		{
			get{ return Insert; }
		}

		public string ListKey
		{
			get{ return List; }
		}

		public string SelectKey
		{
			get{ return Select; }
		}

		public string UpdateKey
		{
			get{ return Update; }
		}

		public string ActionGroupName
		{
			get
			{
				return StringManip.FormatVariableNameForDisplay(GetType().Name);
			}
		}

		public Hashtable GetAllActions(bool includeSubActions)
		{
			Hashtable hstActions = new Hashtable();
			AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);
            		
			// This if has no braces and governs only the next statement, so GetSubActions runs
			// only when sub-actions are requested.
			if(includeSubActions)
				GetSubActions(hstActions);
			
			return hstActions;
		}

		/// <summary>
		/// Empty. A new sub-action needs a constant above and a registration here.
		/// </summary>
		private void GetSubActions(Hashtable hstActions)
		{

		}

	}
}
