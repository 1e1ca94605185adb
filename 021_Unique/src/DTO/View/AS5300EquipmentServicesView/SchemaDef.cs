/*
 * Holds the name of the AS5300EquipmentServicesView view and the names of its columns as string
 * constants, so code that refers to these columns can take each name from one place instead of
 * repeating the literal. The members are const, so their values are copied into every assembly
 * that reads them at compile time. A changed value reaches those assemblies only after they are
 * rebuilt.
 */
#region Using Directives

using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;

#endregion

namespace Unique.DTO.View.AS5300EquipmentServicesView {
    public class SchemaDef {
        public const string TableOrViewName = "AS5300EquipmentServicesView";
        /// <summary>
        /// Each value is the database column name with underscores, such as "Switch_Name" for
        /// FdSwitchName. These constants live in their own namespace, so they stay separate from
        /// same-valued constants elsewhere, such as FdFirstName in AS5300MenuList.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdSwitchName = "Switch_Name";
        public const string FdFirstName = "First_Name";
        public const string FdLastName = "Last_Name";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdEquipmentServiceType = "EquipmentServiceType";
        public const string FdEquipmentName = "Equipment_Name";
        public const string FdQuantity = "Quantity";
        public const string FdAdjustedOneTimeCost = "Adjusted_One_Time_Cost";
        public const string FdAdjustedRecurringCost = "Adjusted_Recurring_Cost";
        public const string FdInstallDate = "Install_Date";
        public const string FdDeleteDate = "Delete_Date";
        public const string FdSerialNumber = "Serial_Number";
        public const string FdLocation = "Location";
        public const string FdNotes = "Notes";

    }    

}
