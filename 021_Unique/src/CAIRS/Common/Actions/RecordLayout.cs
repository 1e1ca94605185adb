/*
 * Defines the six basic action keys for record layouts and exposes them through the IActionBasic
 * Key properties. GetAllActions builds a new Hashtable, fills it through
 * AddBasicActionsToHashTable, and calls AddSubActions when includeSubActions is true.
 * AddSubActions adds nothing, so the class itself adds the same entries whichever flag value is
 * passed.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	public class RecordLayout : IActionClass, IActionBasic
	{
		//Class Definition
		public const string ClassName = "RecordLayout";

		//Actions (Key Above) 
		public const string Insert = ClassName + ActionKey.Insert;
		public const string InsertBegin = ClassName + ActionKey.InsertBegin;
		public const string Update = ClassName + ActionKey.Update;
		public const string Delete = ClassName + ActionKey.Delete;
		public const string List = ClassName + ActionKey.List;
		public const string Select = ClassName + ActionKey.Select;

		#region Additional Actions
		#endregion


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
		public string ActionGroupName
		{
			get { return GetType().Name.FormatVariableNameForDisplay(); }
		}

		public Hashtable GetAllActions(bool includeSubActions)
		{
			var hstActions = new Hashtable();

			hstActions.AddBasicActionsToHashTable(this, includeSubActions);

			if (includeSubActions)
			{
				AddSubActions(hstActions);
			}
			return hstActions;
		}

		/// <summary>
		/// Empty: new layout actions would be declared in the region above and registered here.
		/// </summary>
		private void AddSubActions(Hashtable hstActions)
		{

		}
	}
}
