/*
 * Gives the PreventiveMaintenanceJobSetDevices view name and its column names as string constants,
 * so queries can name columns without repeating literals. Every member is const, so C# copies each
 * value into any calling assembly at build time. A changed value reaches a caller only when that
 * caller is rebuilt.
 */
using Unique.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.PreventiveMaintenanceJobSetDevices
{
	  public class SchemaDef {
        public const string TableOrViewName = "PreventiveMaintenanceJobSetDevices";
        public const string FdGUID = "GUID";
        public const string FdPreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
        public const string FdPrimaryNumber = "Primary_Number";
        public const string FdButtonNumber = "Button_Number";
        public const string FdPortName = "Port_Name";
        public const string FdSite = "Site";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdSwitchName = "Switch_Name";
        /// <summary>
        /// Primary_Number_Button is its own column, distinct from Primary_Number and Button_Number
        /// above; it is not built by joining them here.
        /// </summary>
        public const string FdPrimaryNumberButton = "Primary_Number_Button";
        public const string FdSetNameInSwitch = "Set_Name_In_Switch";
        /// <summary>
        /// Set_Misc_1 through Set_Misc_20 are twenty separate constants with no array or indexer,
        /// so code that picks one by number must name it directly.
        /// </summary>
        public const string FdSetMisc1 = "Set_Misc_1";
        public const string FdSetMisc2 = "Set_Misc_2";
        public const string FdSetMisc3 = "Set_Misc_3";
        public const string FdSetMisc4 = "Set_Misc_4";
        public const string FdSetMisc5 = "Set_Misc_5";
        public const string FdSetMisc6 = "Set_Misc_6";
        public const string FdSetMisc7 = "Set_Misc_7";
        public const string FdSetMisc8 = "Set_Misc_8";
        public const string FdSetMisc9 = "Set_Misc_9";
        public const string FdSetMisc10 = "Set_Misc_10";
        public const string FdSetMisc11 = "Set_Misc_11";
        public const string FdSetMisc12 = "Set_Misc_12";
        public const string FdSetMisc13 = "Set_Misc_13";
        public const string FdSetMisc14 = "Set_Misc_14";
        public const string FdSetMisc15 = "Set_Misc_15";
        public const string FdSetMisc16 = "Set_Misc_16";
        public const string FdSetMisc17 = "Set_Misc_17";
        public const string FdSetMisc18 = "Set_Misc_18";
        public const string FdSetMisc19 = "Set_Misc_19";
        public const string FdSetMisc20 = "Set_Misc_20";

		    public SchemaDef() {
        }
	  }
}
