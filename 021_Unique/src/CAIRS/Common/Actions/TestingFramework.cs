/*
 * Publishes the TestingFramework action keys: one select key, plus a CheckProgress sub-key under
 * SELECT. All other basic properties return null. GetAllActions adds the basic set through
 * AddBasic, then adds CheckProgress only when includeSubActions is true.
 */
using System.Collections;

using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Defines actions identifiers for object.
	/// </summary>
	public class TestingFramework : IActionClass, IActionBasic
	{
		public const string ClassName = "TestingFramework";

		public const string Select = "TestingFramework.SELECT";
        /// <summary>
        /// Shares the SELECT verb with Select but adds a suffix, so it is a separate key.
        /// </summary>
        public const string CheckProgress = "TestingFramework.SELECT.CheckProgress";

		public string DeleteKey
		{
			// Delete, insert-begin, insert, list and update all return null; only SelectKey has a
			// value.
			get{ return null; }
		}
		
		public string InsertBeginKey
		{
			get{ return null; }
		}

		public string InsertKey
		{
			get{ return null; }
		}

		public string ListKey
		{
			get{ return null; }
		}

		public string SelectKey
		{
			get{ return Select; }
		}

		public string UpdateKey
		{
			get{ return null; }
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

			// Without braces, only the CheckProgress registration depends on the flag.
			if(includeSubActions)
				AddBasic.AddActionToHashTable(hstActions, CheckProgress, Execute.Facade, Execute.DAO, Execute.Model);
			
			return hstActions;
		}
	}
}
