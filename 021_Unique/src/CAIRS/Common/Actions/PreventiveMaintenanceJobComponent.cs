using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Summary description for PreventiveMaintenanceJobComponent.
	/// </summary>
	public class PreventiveMaintenanceJobComponent : IActionClass
	{
		/// <summary>
		/// Key layout for job components, e.g. Update is
		/// "PreventiveMaintenanceJobComponent.UPDATE".
		/// </summary>
		public const string ClassName = "PreventiveMaintenanceJobComponent";

		public const string Insert			= ClassName + "."  + "INSERT";
		public const string InsertBegin		= Insert + "." + "BEGIN";
		public const string Update			= ClassName + "."  + "UPDATE";
		public const string Delete			= ClassName + "."  + "DELETE";
		public const string List			= ClassName + "."  + "LIST";
		public const string Select			= ClassName + "."  + "SELECT";
		/// <summary>
		/// The list variants spell out "LIST." as literal text instead of building on List.
		/// Changing List therefore leaves these keys where they are. Example:
		/// "PreventiveMaintenanceJobComponent.LIST.Circuits".
		/// </summary>
		public const string ListCircuits			= ClassName + "."  + "LIST.Circuits";
		public const string ListAccounts			= ClassName + "."  + "LIST.Accounts";
		public const string ListSetDevices			= ClassName + "."  + "LIST.SetDevices";
		public const string ListSubscribers			= ClassName + "."  + "LIST.Subscribers";
		public const string ListHardware			= ClassName + "."  + "LIST.Hardware";
		public const string ListCiscoPhones			= ClassName + "."  + "LIST.CiscoPhones";
		public const string ListAS5300Phones			= ClassName + "."  + "LIST.AS5300Phones";
		public const string ListCellPhones			= ClassName + "."  + "LIST.CellPhones";
		public const string ListGeneralTasks			= ClassName + "."  + "LIST.GeneralTasks";
		public const string ListLandRadios			= ClassName + "."  + "LIST.LandRadios";
		public const string ListAuthCodes			= ClassName + "."  + "LIST.AuthCodes";
		public const string ListStandardSetDevice			= ClassName + "."  + "LIST.StandardSetDevice";
		public const string ListBulkImportProject			= ClassName + "."  + "LIST.BulkImportProject";
		/// <summary>
		/// Each View key adds "View" to a list key above, e.g.
		/// "PreventiveMaintenanceJobComponent.LIST.CircuitsView".
		/// </summary>
		public const string ListCircuitsView			= ClassName + "."  + "LIST.CircuitsView";
		public const string ListAccountsView			= ClassName + "."  + "LIST.AccountsView";
		public const string ListSetDevicesView			= ClassName + "."  + "LIST.SetDevicesView";
		public const string ListSubscribersView			= ClassName + "."  + "LIST.SubscribersView";
		public const string ListHardwareView			= ClassName + "."  + "LIST.HardwareView";
		public const string ListCiscoPhonesView			= ClassName + "."  + "LIST.CiscoPhonesView";
		public const string ListAS5300PhonesView			= ClassName + "."  + "LIST.AS5300PhonesView";
		public const string ListCellPhonesView			= ClassName + "."  + "LIST.CellPhonesView";
		public const string ListGeneralTasksView			= ClassName + "."  + "LIST.GeneralTasksView";
		public const string ListLandRadiosView			= ClassName + "."  + "LIST.LandRadiosView";
		public const string ListAuthCodesView			= ClassName + "."  + "LIST.AuthCodesView";
		public const string ListStandardSetDeviceView			= ClassName + "."  + "LIST.StandardSetDeviceView";
		public const string ListBulkImportProjectView			= ClassName + "."  + "LIST.BulkImportProjectView";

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
			get { return StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
		}

		/// <summary>
		/// The basic keys are always added, and the list and view variants only when
		/// includeSubActions is true.
		/// </summary>
		public Hashtable GetAllActions(bool includeSubActions)
		{
			Hashtable hstActions = new Hashtable();
			AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);
			if (includeSubActions)
			{
				GetAllActions_SubActions(hstActions);
			}
			return hstActions;
		}

		/// <summary>
		/// Every variant is bound to the same facade, data and model targets. A key declared above
		/// becomes an action only once it is listed here.
		/// </summary>
		private void GetAllActions_SubActions(Hashtable hstActions)
		{
			AddBasic.AddActionToHashTable(hstActions, ListCircuits, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListAccounts, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListSetDevices, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListSubscribers, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListHardware, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListCiscoPhones, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListAS5300Phones, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListCellPhones, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListGeneralTasks, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListLandRadios, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListAuthCodes, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListCircuitsView, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListAccountsView, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListSetDevicesView, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListSubscribersView, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListHardwareView, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListCiscoPhonesView, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListAS5300PhonesView, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListCellPhonesView, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListGeneralTasksView, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListLandRadiosView, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListAuthCodesView, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListStandardSetDeviceView, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListBulkImportProjectView, Execute.Facade, Execute.DAO, Execute.Model);
		}
		#endregion
	}
}
