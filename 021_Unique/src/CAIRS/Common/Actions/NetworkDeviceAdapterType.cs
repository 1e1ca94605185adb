/*
 * Supplies the full set of basic action keys for network device adapter types: insert,
 * insert-begin, update, delete, list and select. GetAllActions passes the instance to AddBasic to
 * build a new table on each call. When sub-actions are requested, it then hands the table to
 * AddSubActions.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
    public class NetworkDeviceAdapterType : IActionClass, IActionBasic
    {
		public const string ClassName = "NetworkDeviceAdapterType";

		public const string Insert			= ClassName + "."  + "INSERT";
		/// <summary>
		/// Nested under Insert, so it reads "NetworkDeviceAdapterType.INSERT.BEGIN" rather than
		/// sitting beside the other verbs.
		/// </summary>
		public const string InsertBegin		= Insert + "." + "BEGIN";
		public const string Update			= ClassName + "."  + "UPDATE";
		public const string Delete			= ClassName + "."  + "DELETE";
		public const string List			= ClassName + "."  + "LIST";
		public const string Select			= ClassName + "."  + "SELECT";

		

		#region IActionBasic Members

		public string DeleteKey
		{
			get { return Delete; }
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

		#endregion

		#region IActionClass Members

		public string ActionGroupName
		{
			// The display name comes from the runtime type name, so a subclass would report its
			// own name.
			get { return StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
		}

		public Hashtable GetAllActions(bool includeSubActions)
		{
			Hashtable hstActions = new Hashtable();
			AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);
			if (includeSubActions) AddSubActions(hstActions);
			return hstActions;
		}
		#endregion
		private void AddSubActions(Hashtable hstActions)
		{
	
		}
    }
}
