/*
 * Publishes the update, delete and select keys for ObjStorage. The insert, insert-begin and list
 * properties return null. GetAllActions passes this instance and the flag to
 * AddBasic.AddBasicActionsToHashTable and adds nothing more of its own.
 */
using System.Collections;

using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Defines actions identifiers for object.
	/// </summary>
	public class ObjStorage : IActionClass, IActionBasic
	{

		public const string ClassName = "ObjStorage";
        public const string Update = "ObjStorage.UPDATE";
        public const string Delete = "ObjStorage.DELETE";
        public const string Select = "ObjStorage.SELECT";

		public string DeleteKey
		{
			get{ return Delete; }
		}
		
		/// <summary>
		/// Insert, insert-begin and list all return null; ObjStorage has only delete, select and
		/// update keys.
		/// </summary>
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

                        
			// The branch is empty, so the flag reaches only AddBasicActionsToHashTable and this
			// method adds no keys of its own for either value.
			if(includeSubActions)
			{

			}
			return hstActions;
		}
	}
}
