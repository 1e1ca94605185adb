/*
 * Defines Update, Delete, List and Select keys for metadata history. InsertKey and InsertBeginKey
 * return an empty string, as the class declares no insert constants. GetAllActions fills a new
 * Hashtable through AddBasicActionsToHashTable. When includeSubActions is true it calls
 * AddSubActions, which adds nothing, so the flag does not change what this class adds itself.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	public class SystemMetadataHistory : IActionClass, IActionBasic
	{
		//Class Definition
		public const string ClassName = "SystemMetadataHistory";


		//Actions (Key Above) 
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
			get { return string.Empty; }
		}

		public string InsertKey
		{
			get { return string.Empty; }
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
		/// Left empty; extra history actions would be registered here.
		/// </summary>
		private void AddSubActions(Hashtable hstActions)
		{

		}
	}
}
