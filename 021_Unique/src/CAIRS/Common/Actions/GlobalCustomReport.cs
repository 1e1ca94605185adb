/*
 * Defines the action keys for global custom reports and builds the lookup table the action
 * framework reads them from. The six basic keys come from ClassName plus ActionKey constants and
 * are exposed through the Key properties. The three extra report actions all carry the List
 * segment followed by their own suffix. GetAllActions returns a new Hashtable on each call.
 * AddBasicActionsToHashTable seeds it, and the report actions are added only when
 * includeSubActions is true.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	public class GlobalCustomReport : IActionClass, IActionBasic
	{
		//Class Definition
		public const string ClassName = "GlobalCustomReport";


		//Actions (Key Above) 
		public const string Insert = ClassName + ActionKey.Insert;
		public const string InsertBegin = ClassName + ActionKey.InsertBegin;
		public const string Update = ClassName + ActionKey.Update;
		public const string Delete = ClassName + ActionKey.Delete;
		public const string List = ClassName + ActionKey.List;
		public const string Select = ClassName + ActionKey.Select;

		#region Additional Actions
		public const string LoadReportList = ClassName + ActionKey.List + ".LoadReportList";
		public const string GenerateReport = ClassName + ActionKey.List + ".GenerateReport";
		public const string CreateFileFromGroup = ClassName + ActionKey.List + ".CreateFileFromGroup";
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
			// The group name comes from the runtime type name, so renaming the class changes the
			// text passed to FormatVariableNameForDisplay.
			get { return GetType().Name.FormatVariableNameForDisplay(); }
		}

		/// <summary>
		/// Returns All Actions for this Action Class
		/// </summary>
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

			hstActions.AddActionToHashTable(LoadReportList, Execute.Facade, Execute.DAO, Execute.Model);
			hstActions.AddActionToHashTable(GenerateReport, Execute.Facade, Execute.DAO, Execute.Model);
			hstActions.AddActionToHashTable(CreateFileFromGroup, Execute.Facade, Execute.DAO, Execute.Model);
		}
	}
}
