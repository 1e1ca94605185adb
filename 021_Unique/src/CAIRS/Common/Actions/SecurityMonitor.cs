/*
 * Names the security monitor actions: insert, insert-begin, update, list and select keys, plus a
 * heartbeat sub-action. GetAllActions builds a new table through AddBasic and registers the
 * heartbeat action only when sub-actions are requested.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Summary description for SecurityMonitor.
	/// </summary>
	public class SecurityMonitor : IActionClass, IActionBasic
	{
		#region Constants
		public const string ClassName = "SecurityMonitor";

		public const string Insert = ClassName + "."  + "INSERT";
		public const string InsertBegin = Insert + "." + "BEGIN";
		public const string Update = ClassName + "."  + "UPDATE";
		public const string Delete = ClassName + "."  + "DELETE";
		public const string List = ClassName + "."  + "LIST";
		public const string Select = ClassName + "."  + "SELECT";

		/// <summary>
		/// Hangs directly off ClassName, giving "SecurityMonitor.UpdateOrAddNewRecordForHeartbeat",
		/// not under the UPDATE key.
		/// </summary>
		public const string UpdateOrAddNewRecordForHeartbeat = ClassName + "." + "UpdateOrAddNewRecordForHeartbeat";

		#endregion

		#region IActionClass Members

		public string DeleteKey
		{
			// Returns an empty string even though a Delete constant exists, so this property
			// exposes no delete key.
			get { return string.Empty; }
		}

		public string InsertBeginKey
		{
			get { return InsertBegin; }
		}

		public string InsertKey
		{
			get { return Insert; }
		}

		public string ListKey
		{
			get { return List; }
		}

		public string SelectKey
		{
			get { return Select; }
		}

		public string UpdateKey
		{
			get { return Update; }
		}

		public string ActionGroupName
		{
			get { return StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
		}

		public Hashtable GetAllActions(bool includeSubActions)
		{
			Hashtable hstActions = new Hashtable();
			AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

			if (includeSubActions)
				AddBasic.AddActionToHashTable(hstActions, UpdateOrAddNewRecordForHeartbeat, Execute.Facade, Execute.DAO, Execute.Model);

			return hstActions;
		}
		#endregion
	}
}
