/*
 * Registers a single Update action for report integration groups. UpdateKey returns that constant,
 * while the other five Key properties return an empty string. GetAllActions passes this instance
 * to AddBasicActionsToHashTable. When includeSubActions is true it then calls AddSubActions, which
 * adds nothing.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	public class ReportIntegrationGroup : IActionClass, IActionBasic
	{
		//Class Definition
		public const string ClassName = "ReportIntegrationGroup";


		//Actions (Key Above) 
		public const string Update = ClassName + ActionKey.Update;


		public string DeleteKey
		{
			// No Delete constant exists in this class, so this key is an empty string.
			get { return string.Empty; }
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
			get { return string.Empty; }
		}

		public string SelectKey
		{
			get { return string.Empty; }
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

		private void AddSubActions(Hashtable hstActions)
		{

		}
	}
}
