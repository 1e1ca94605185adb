/*
 * Declares the action keys for the main system metadata area and builds the table the action
 * framework reads them from. There are no insert actions, so InsertKey and InsertBeginKey return
 * empty strings. Update, Delete, List and Select come from ClassName plus ActionKey constants.
 * GetAllActions creates a new Hashtable per call and fills it through AddBasicActionsToHashTable.
 * It adds the eight extra actions through AddSubActions only when includeSubActions is true.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	public class SystemMetadataMain : IActionClass, IActionBasic
	{
		//Class Definition
		public const string ClassName = "SystemMetadataMain";


		//Actions (Key Above) 
		public const string Update = ClassName + ActionKey.Update;
		public const string Delete = ClassName + ActionKey.Delete;
		public const string List = ClassName + ActionKey.List;
		public const string Select = ClassName + ActionKey.Select;

		#region Additional Actions
		/// <summary>
		/// Each extra key carries one of the basic segments. Merge, MetadataScan and
		/// RunDeveloperTests use Update; Export uses List; the remaining four use Select.
		/// </summary>
		public const string Merge = ClassName + ActionKey.Update + ".Merge";
		public const string MetadataScan = ClassName + ActionKey.Update + ".MetadataScan";
		public const string GetMetaDefaultDataValues = ClassName + ActionKey.Select + ".GetMetaDefaultDataValues";
		public const string Export = ClassName + ActionKey.List + ".Export";
		public const string GenerateSchema = ClassName + ActionKey.Select + ".GenerateSchema";
		public const string RunDeveloperTests = ClassName + ActionKey.Update + ".RunDeveloperTests";
		public const string GetAnalyticBundle = ClassName + ActionKey.Select + ".GetAnalyticBundle";
		public const string GetAnalyticInfo = ClassName + ActionKey.Select + ".GetAnalyticInfo";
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
			get { return Select;  }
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
		/// Registers all eight extra keys with the same three Execute arguments. A new key declared
		/// above needs a matching line here to appear in the table.
		/// </summary>
		private void AddSubActions(Hashtable hstActions)
		{

			hstActions.AddActionToHashTable(Merge, Execute.Facade, Execute.DAO, Execute.Model);
			hstActions.AddActionToHashTable(MetadataScan, Execute.Facade, Execute.DAO, Execute.Model);
			hstActions.AddActionToHashTable(GetMetaDefaultDataValues, Execute.Facade, Execute.DAO, Execute.Model);
			hstActions.AddActionToHashTable(Export, Execute.Facade, Execute.DAO, Execute.Model);
			hstActions.AddActionToHashTable(GenerateSchema, Execute.Facade, Execute.DAO, Execute.Model);
			hstActions.AddActionToHashTable(RunDeveloperTests, Execute.Facade, Execute.DAO, Execute.Model);
			hstActions.AddActionToHashTable(GetAnalyticBundle, Execute.Facade, Execute.DAO, Execute.Model);
			hstActions.AddActionToHashTable(GetAnalyticInfo, Execute.Facade, Execute.DAO, Execute.Model);
		}
	}
}
