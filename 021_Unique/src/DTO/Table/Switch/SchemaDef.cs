/*
 * Holds the column names of the Switch table as string constants, so query code can refer to a
 * column by a member instead of a repeated literal. The constants are plain data with no methods
 * or state. Each value is the exact column name as the database spells it, underscores included,
 * so a typo here changes the SQL that uses it without any compile error.
 */
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Column = Unique.Utilities.DTO.Reflection.ColumnAttribute;

namespace Unique.DTO.Table.Switch {
	/// <summary>
	/// Has only const members, so no instance is ever needed. C# inlines const values into the
	/// assemblies that use them, so changing one means rebuilding those assemblies too.
	/// </summary>
	public class SchemaDef {
		
        /// <summary>
        /// The table the Fd constants below belong to. TableOrViewName + "." + FdGUID gives
        /// "Switch.GUID", which qualifies a column when a query names more than one table.
        /// </summary>
        public const string TableOrViewName = "Switch";
        public const string FdGUID = "GUID";
        public const string FdSwitchName = "Switch_Name";
        public const string FdSoftwareLoadGUID = "SoftwareLoadGUID";
        public const string FdManufacturer = "Manufacturer";
        public const string FdSwitchType = "Switch_Type";
        public const string FdUseRouting = "Use_Routing";
        public const string FdDSNTrunkRoute = "DSN_Trunk_Route";
        public const string FdCommercialTrunkRoute = "Commercial_Trunk_Route";
        public const string FdMessageTrunkRoute = "Message_Trunk_Route";
        public const string FdAllowDuplicateDirectoryLine = "Allow_Duplicate_Directory_Line";
        public const string FdDescription = "Description";
        public const string FdInstallDate = "Install_Date";
        public const string FdResourceManagerGUID = "ResourceManagerGUID";
        public const string FdPortHASUSummaryPrefixLength = "Port_HASU_Summary_Prefix_Length";
        public const string FdPortHASUSummaryDetailPrefixLength = "Port_HASU_Summary_Detail_Prefix_Length";
        public const string FdCacheBehaviorforAPI = "Cache_Behavior_for_API";
        public const string FdAPIQueryResultLimit = "API_Query_Result_Limit";
        public const string FdLinkedAssociationSet = "Linked_Association_Set";
        public const string FdStandardSetPreference = "Standard_Set_Preference";
        public const string FdStandardDirectoryPrefix = "Standard_Directory_Prefix";
        /// <summary>
        /// Ten numbered columns follow this pattern, Switch_Misc_Info_1 to Switch_Misc_Info_10. The
        /// numbers are literal parts of each name.
        /// </summary>
        public const string FdSwitchMiscInfo1 = "Switch_Misc_Info_1";
        public const string FdSwitchMiscInfo2 = "Switch_Misc_Info_2";
        public const string FdSwitchMiscInfo3 = "Switch_Misc_Info_3";
        public const string FdSwitchMiscInfo4 = "Switch_Misc_Info_4";
        public const string FdSwitchMiscInfo5 = "Switch_Misc_Info_5";
        public const string FdSwitchMiscInfo6 = "Switch_Misc_Info_6";
        public const string FdSwitchMiscInfo7 = "Switch_Misc_Info_7";
        public const string FdSwitchMiscInfo8 = "Switch_Misc_Info_8";
        public const string FdSwitchMiscInfo9 = "Switch_Misc_Info_9";
        public const string FdSwitchMiscInfo10 = "Switch_Misc_Info_10";
        /// <summary>
        /// Five dated counterparts follow, Switch_Misc_Date_1 to Switch_Misc_Date_5.
        /// </summary>
        public const string FdSwitchMiscDate1 = "Switch_Misc_Date_1";
        public const string FdSwitchMiscDate2 = "Switch_Misc_Date_2";
        public const string FdSwitchMiscDate3 = "Switch_Misc_Date_3";
        public const string FdSwitchMiscDate4 = "Switch_Misc_Date_4";
        public const string FdSwitchMiscDate5 = "Switch_Misc_Date_5";
	}
}
