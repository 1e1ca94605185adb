/*
 * Defines the action keys for metadata import files: Update, Delete, List and Select, plus a
 * FileHistory list action. The insert keys are empty strings. GetAllActions seeds a new Hashtable
 * through AddBasicActionsToHashTable and adds FileHistory via AddSubActions only when
 * includeSubActions is true.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	public class SystemMetadataImportFile : IActionClass, IActionBasic
	{
		//Class Definition
		public const string ClassName = "SystemMetadataImportFile";


		//Actions (Key Above) 
		public const string Update = ClassName + ActionKey.Update;
		public const string Delete = ClassName + ActionKey.Delete;
		public const string List = ClassName + ActionKey.List;

		#region Additional Actions
		/// <summary>
		/// Although it sits in the additional-actions region, Select is a basic key. SelectKey
		/// returns it, and AddSubActions does not register it.
		/// </summary>
		public const string Select = ClassName + ActionKey.Select;
		public const string FileHistory = ClassName + ActionKey.List + ".FileHistory";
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

		private void AddSubActions(Hashtable hstActions)
		{

			hstActions.AddActionToHashTable(FileHistory, Execute.Facade, Execute.DAO, Execute.Model);
		}
	}
}
