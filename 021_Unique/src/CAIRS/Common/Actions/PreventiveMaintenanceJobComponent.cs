using System;
using System.Collections;

using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// The components of a preventive maintenance job (accounts, sets, circuits ...): for each
    /// component type a list of the job's associated items and a list of the items that can be
    /// added (the 018 DAO PreventiveMaintenanceJobComponent answers them). Only lists are defined.
    /// </summary>
    public class PreventiveMaintenanceJobComponent : IActionClass, IActionBasic
    {
        // Action Constants
        public const string ClassName = "PreventiveMaintenanceJobComponent";
        public const string List = ClassName + DTOBase.Separator + ActionString.List;
        /// <summary>The Accounts of a job (association list) and the Accounts a job can take (view list).</summary>
        public const string ListAccounts = List + DTOBase.Separator + "Accounts";
        public const string ListAccountsView = List + DTOBase.Separator + "AccountsView";
        /// <summary>The AS5300Phones of a job (association list) and the AS5300Phones a job can take (view list).</summary>
        public const string ListAS5300Phones = List + DTOBase.Separator + "AS5300Phones";
        public const string ListAS5300PhonesView = List + DTOBase.Separator + "AS5300PhonesView";
        /// <summary>The AuthCodes of a job (association list) and the AuthCodes a job can take (view list).</summary>
        public const string ListAuthCodes = List + DTOBase.Separator + "AuthCodes";
        public const string ListAuthCodesView = List + DTOBase.Separator + "AuthCodesView";
        /// <summary>The BulkImportProject of a job (association list) and the BulkImportProject a job can take (view list).</summary>
        public const string ListBulkImportProject = List + DTOBase.Separator + "BulkImportProject";
        public const string ListBulkImportProjectView = List + DTOBase.Separator + "BulkImportProjectView";
        /// <summary>The CellPhones of a job (association list) and the CellPhones a job can take (view list).</summary>
        public const string ListCellPhones = List + DTOBase.Separator + "CellPhones";
        public const string ListCellPhonesView = List + DTOBase.Separator + "CellPhonesView";
        /// <summary>The Circuits of a job (association list) and the Circuits a job can take (view list).</summary>
        public const string ListCircuits = List + DTOBase.Separator + "Circuits";
        public const string ListCircuitsView = List + DTOBase.Separator + "CircuitsView";
        /// <summary>The CiscoPhones of a job (association list) and the CiscoPhones a job can take (view list).</summary>
        public const string ListCiscoPhones = List + DTOBase.Separator + "CiscoPhones";
        public const string ListCiscoPhonesView = List + DTOBase.Separator + "CiscoPhonesView";
        /// <summary>The GeneralTasks of a job (association list) and the GeneralTasks a job can take (view list).</summary>
        public const string ListGeneralTasks = List + DTOBase.Separator + "GeneralTasks";
        public const string ListGeneralTasksView = List + DTOBase.Separator + "GeneralTasksView";
        /// <summary>The Hardware of a job (association list) and the Hardware a job can take (view list).</summary>
        public const string ListHardware = List + DTOBase.Separator + "Hardware";
        public const string ListHardwareView = List + DTOBase.Separator + "HardwareView";
        /// <summary>The LandRadios of a job (association list) and the LandRadios a job can take (view list).</summary>
        public const string ListLandRadios = List + DTOBase.Separator + "LandRadios";
        public const string ListLandRadiosView = List + DTOBase.Separator + "LandRadiosView";
        /// <summary>The SetDevices of a job (association list) and the SetDevices a job can take (view list).</summary>
        public const string ListSetDevices = List + DTOBase.Separator + "SetDevices";
        public const string ListSetDevicesView = List + DTOBase.Separator + "SetDevicesView";
        /// <summary>The StandardSetDevice of a job (association list) and the StandardSetDevice a job can take (view list).</summary>
        public const string ListStandardSetDevice = List + DTOBase.Separator + "StandardSetDevice";
        public const string ListStandardSetDeviceView = List + DTOBase.Separator + "StandardSetDeviceView";
        /// <summary>The Subscribers of a job (association list) and the Subscribers a job can take (view list).</summary>
        public const string ListSubscribers = List + DTOBase.Separator + "Subscribers";
        public const string ListSubscribersView = List + DTOBase.Separator + "SubscribersView";

        #region Interface Implementation
        public string DeleteKey { get { return null; } }

        public string InsertBeginKey { get { return null; } }

        public string InsertKey { get { return null; } }

        public string ListKey { get { return List; } }

        public string SelectKey { get { return null; } }

        public string UpdateKey { get { return null; } }
        #endregion

        /// <summary>See IActionBasic.ActionGroupName.</summary>
        public string ActionGroupName
        {
            get { return StringManip.FormatVariableNameForDisplay(GetType().Name); }
        }

        /// <summary>See IActionBasic.GetAllActions.</summary>
        public Hashtable GetAllActions(bool includeSubActions)
        {
            Hashtable hstActions = new Hashtable();
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);
            if (includeSubActions)
            {
                AddBasic.AddActionToHashTable(hstActions, ListAccounts, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListAccountsView, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListAS5300Phones, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListAS5300PhonesView, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListAuthCodes, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListAuthCodesView, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListBulkImportProject, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListBulkImportProjectView, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListCellPhones, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListCellPhonesView, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListCircuits, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListCircuitsView, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListCiscoPhones, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListCiscoPhonesView, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListGeneralTasks, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListGeneralTasksView, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListHardware, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListHardwareView, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListLandRadios, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListLandRadiosView, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListSetDevices, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListSetDevicesView, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListStandardSetDevice, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListStandardSetDeviceView, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListSubscribers, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, ListSubscribersView, Execute.Facade, Execute.DAO, Execute.Model);
            }
            return hstActions;
        }
    }
}
