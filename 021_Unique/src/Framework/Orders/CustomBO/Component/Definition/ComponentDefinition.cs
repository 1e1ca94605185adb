/*
 * Maps each work-order component type that a preventive maintenance job can hold to a
 * PmjProperties record describing how the job stores that type. GetDefinition turns the enum value
 * into its name with ToString and looks that name up in a static dictionary, which is built once
 * from Pmj calls. Pmj fills the parts every type shares: the sub-action prefix, the parent GUID
 * column and the "GUID" dropdown key. Each call supplies the table and column names that differ
 * between types. Dictionary keys must match the enum member names exactly; a name with no entry
 * throws UniqueException.
 */
using System;
using System.Collections.Generic;
using Unique.Utilities;

namespace Unique.Framework.Orders.CustomBO.Component.Definition
{
    /// <summary>The definition of one work-order component type.</summary>
    public interface IComponentDefinition
    {
        /// <summary>
        /// The only member of a definition; callers get it through GetDefinition.
        /// </summary>
        PmjProperties PmjProps { get; }
    }

    /// <summary>
    /// How a preventive maintenance job holds a component type: the list action of the type's
    /// records, the job's association list action, the PreventiveMaintenanceJob&lt;X&gt;Assoc table
    /// with its job and item GUID columns, and the table (GUID and name column) whose records fill
    /// the item column's dropdown.
    /// </summary>
    public class PmjProperties
    {
        public string MainAction { get; set; }
        /// <summary>
        /// Built by Pmj as "PreventiveMaintenanceJobComponent.LIST." followed by the list name, for
        /// example "PreventiveMaintenanceJobComponent.LIST.Circuits".
        /// </summary>
        public string CompAssocSubActiob { get; set; }
        public string AssocTableName { get; set; }
        /// <summary>
        /// Pmj sets the same column name, "PreventiveMaintenanceJobGUID", for every type.
        /// </summary>
        public string FnForParentAssocGuid { get; set; }
        public string FnForItemAssocGuid { get; set; }
        public string DropTableName { get; set; }
        /// <summary>
        /// Pmj sets "GUID" for every entry.
        /// </summary>
        public string FnDropGuid { get; set; }
        /// <summary>
        /// Usually a single column, but for Subscriber it is an SQL expression joining last and
        /// first names, so it is not always a plain column name.
        /// </summary>
        public string FnDropDownField { get; set; }
        /// <summary>
        /// Pmj makes this true exactly when OverrideCaption is given, which in the table happens
        /// only for Subscriber.
        /// </summary>
        public bool ExcludeTableNameInDropdown { get; set; }
        public string OverrideCaption { get; set; }
    }

    /// <summary>
    /// The component definitions by work-order component type (Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType):
    /// the thirteen types a preventive maintenance job can hold.
    /// </summary>
    public static class ComponentDefinition
    {
        /// <summary>
        /// Each dictionary entry is one instance, and the same object is handed to every caller of
        /// GetDefinition for that type.
        /// </summary>
        private class Definition : IComponentDefinition
        {
            public PmjProperties PmjProps { get; set; }
        }

        /// <summary>
        /// For example, Pmj("Circuit.LIST", "Circuits", …, "Circuit_Name") yields
        /// CompAssocSubActiob "PreventiveMaintenanceJobComponent.LIST.Circuits", FnDropGuid "GUID",
        /// OverrideCaption null and ExcludeTableNameInDropdown false.
        /// </summary>
        private static Definition Pmj(string mainAction, string listName, string assocTable, string fnItemGuid,
            string dropTable, string fnDropDownField, string overrideCaption = null)
        {
            return new Definition
            {
                PmjProps = new PmjProperties
                {
                    MainAction = mainAction,
                    CompAssocSubActiob = "PreventiveMaintenanceJobComponent.LIST." + listName,
                    AssocTableName = assocTable,
                    FnForParentAssocGuid = "PreventiveMaintenanceJobGUID",
                    FnForItemAssocGuid = fnItemGuid,
                    DropTableName = dropTable,
                    FnDropGuid = "GUID",
                    FnDropDownField = fnDropDownField,
                    ExcludeTableNameInDropdown = overrideCaption != null,
                    OverrideCaption = overrideCaption
                }
            };
        }

        /// <summary>
        /// Keyed by enum member name, with thirteen entries; a repeated key would make the
        /// collection initializer throw when the class is first used.
        /// </summary>
        private static readonly Dictionary<string, Definition> Definitions = new Dictionary<string, Definition>
        {
            { "Account", Pmj("BillingAccount.LIST", "Accounts", "PreventiveMaintenanceJobAccountAssoc", "AccountGuid", "BillingAccount", "Account_Number") },
            { "AS5300Set", Pmj("AS5300Phone.LIST", "AS5300Phones", "PreventiveMaintenanceJobAS5300Assoc", "AS5300Guid", "AS5300Phone", "User_Directory_Number") },
            { "Auth_Code", Pmj("AuthorizationCodes.LIST", "AuthCodes", "PreventiveMaintenanceJobAuthCodeAssoc", "AuthorizationCodeGuid", "AuthorizationCode", "Authorization_Code") },
            { "Cell_Phone", Pmj("CellPhone.LIST", "CellPhones", "PreventiveMaintenanceJobCellPhoneAssoc", "CellPhoneGuid", "CellPhoneMain", "Telephone_Number") },
            { "Circuit", Pmj("Circuit.LIST", "Circuits", "PreventiveMaintenanceJobCircuitAssoc", "CircuitGuid", "Circuit", "Circuit_Name") },
            { "CiscoSet", Pmj("CiscoPhone.LIST", "CiscoPhones", "PreventiveMaintenanceJobCiscoAssoc", "CiscoGuid", "CiscoPhone", "Device_Name") },
            { "General", Pmj("GeneralTask.LIST", "GeneralTasks", "PreventiveMaintenanceJobGeneralTaskAssoc", "GeneralTaskGuid", "General_Task_Main", "Task_Name") },
            { "Land_Radio", Pmj("LandRadio.LIST", "LandRadios", "PreventiveMaintenanceJobLandRadioAssoc", "LandRadioGuid", "LandRadio", "Radio_Serial_Number") },
            { "Set_Device", Pmj("SetMain.LIST", "SetDevices", "PreventiveMaintenanceJobSetDeviceAssoc", "SetGuid", "SetMain", "Set_Device_Identifier") },
            { "Subscriber", Pmj("Subscribers.LIST", "Subscribers", "PreventiveMaintenanceJobSubscriberAssoc", "SubscriberGuid", "SubscriberMain", "SubscriberMain.Last_Name + ', ' + SubscriberMain.First_Name", "Subscriber") },
            { "Hardware", Pmj("Hardware.LIST", "Hardware", "PreventiveMaintenanceJobHardwareAssoc", "HardwareGuid", "Hardware", "Hardware_Identifier") },
            { "Standard_Set_Device", Pmj("StandardSetDevice.LIST", "StandardSetDevice", "PreventiveMaintenanceJobStandardSetDeviceAssoc", "StandardSetDeviceGuid", "StandardSetDevice", "Set_Device_Identifier") },
            { "Bulk_Import_Project", Pmj("BulkImportProject.LIST", "BulkImportProject", "PreventiveMaintenanceJobBulkImportProjectAssoc", "BulkImportProjectGUID", "BulkImportProject", "Import_Project_Identifier") },
        };

        /// <summary>The definition of a component type; a type a job cannot hold throws.</summary>
        public static IComponentDefinition GetDefinition(Enum componentType)
        {
            Definition def;
            // ToString gives the member name for a defined value, so the lookup works; an
            // undefined numeric value yields digits, which match no key and throw; a null argument
            // throws before the lookup.
            if (!Definitions.TryGetValue(componentType.ToString(), out def))
                throw new UniqueException("A preventive maintenance job holds no component of type " + componentType + ".");
            return def;
        }
    }
}
