/*
 * Describes the Switch table for the data layer. SchemaName returns each column name, optionally
 * prefixed with "Switch." for qualified SQL. DTOBasic holds one row, and every property is mapped
 * to the same column name through both the Unique reflection attributes and the NPoco attributes.
 * Compare decides whether two rows hold identical values, and Query supplies a helper bound to
 * DTOBasic and SchemaName. Each column string is repeated in its method and in both attributes,
 * and each property has its own line in Compare, so adding or renaming a column means changing all
 * of those places together.
 */
using System;
namespace Unique.DTO.Table.Switch
{
	// Must use a centralized declaration of the schema below in the application layer in DAO, etc, to
	// ensure usages of the signatures of AddDTO etc are in sync with the intended schema
	public class SchemaName
	{
		/// <summary>
		/// Returns the bare table name. The Fn methods below repeat the same literal when
		/// qualifying, so a table rename must be made in each of them too.
		/// </summary>
		public string TableOrViewName()  { return "Switch"; }

		/// <summary>
		/// With includeTableName true the result is "Switch.GUID", and with the default false it is
		/// "GUID". No state is kept, so a fresh instance returns the same strings.
		/// </summary>
		public string FnGUID(bool includeTableName = false)  
		{ 
			string ret = "GUID";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnSwitchName(bool includeTableName = false)  
		{ 
			string ret = "Switch_Name";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnSoftwareLoadGUID(bool includeTableName = false)  
		{ 
			string ret = "SoftwareLoadGUID";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnManufacturer(bool includeTableName = false)  
		{ 
			string ret = "Manufacturer";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnSwitchType(bool includeTableName = false)  
		{ 
			string ret = "Switch_Type";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnUseRouting(bool includeTableName = false)  
		{ 
			string ret = "Use_Routing";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnDSNTrunkRoute(bool includeTableName = false)  
		{ 
			string ret = "DSN_Trunk_Route";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnCommercialTrunkRoute(bool includeTableName = false)  
		{ 
			string ret = "Commercial_Trunk_Route";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnMessageTrunkRoute(bool includeTableName = false)  
		{ 
			string ret = "Message_Trunk_Route";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnAllowDuplicateDirectoryLine(bool includeTableName = false)  
		{ 
			string ret = "Allow_Duplicate_Directory_Line";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnDescription(bool includeTableName = false)  
		{ 
			string ret = "Description";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnInstallDate(bool includeTableName = false)  
		{ 
			string ret = "Install_Date";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnResourceManagerGUID(bool includeTableName = false)  
		{ 
			string ret = "ResourceManagerGUID";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnPortHASUSummaryPrefixLength(bool includeTableName = false)  
		{ 
			string ret = "Port_HASU_Summary_Prefix_Length";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnPortHASUSummaryDetailPrefixLength(bool includeTableName = false)  
		{ 
			string ret = "Port_HASU_Summary_Detail_Prefix_Length";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		/// <summary>
		/// The lower-case "for" appears in both the column string and the method name, so callers
		/// must spell FnCacheBehaviorforAPI exactly.
		/// </summary>
		public string FnCacheBehaviorforAPI(bool includeTableName = false)  
		{ 
			string ret = "Cache_Behavior_for_API";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnAPIQueryResultLimit(bool includeTableName = false)  
		{ 
			string ret = "API_Query_Result_Limit";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnLinkedAssociationSet(bool includeTableName = false)  
		{ 
			string ret = "Linked_Association_Set";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnStandardSetPreference(bool includeTableName = false)  
		{ 
			string ret = "Standard_Set_Preference";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnStandardDirectoryPrefix(bool includeTableName = false)  
		{ 
			string ret = "Standard_Directory_Prefix";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		/// <summary>
		/// The ten misc info columns differ only in their numeric suffix. FnSwitchMiscInfo10 yields
		/// "Switch_Misc_Info_10", so the number is part of the name and not an index.
		/// </summary>
		public string FnSwitchMiscInfo1(bool includeTableName = false)  
		{ 
			string ret = "Switch_Misc_Info_1";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnSwitchMiscInfo2(bool includeTableName = false)  
		{ 
			string ret = "Switch_Misc_Info_2";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnSwitchMiscInfo3(bool includeTableName = false)  
		{ 
			string ret = "Switch_Misc_Info_3";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnSwitchMiscInfo4(bool includeTableName = false)  
		{ 
			string ret = "Switch_Misc_Info_4";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnSwitchMiscInfo5(bool includeTableName = false)  
		{ 
			string ret = "Switch_Misc_Info_5";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnSwitchMiscInfo6(bool includeTableName = false)  
		{ 
			string ret = "Switch_Misc_Info_6";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnSwitchMiscInfo7(bool includeTableName = false)  
		{ 
			string ret = "Switch_Misc_Info_7";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnSwitchMiscInfo8(bool includeTableName = false)  
		{ 
			string ret = "Switch_Misc_Info_8";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnSwitchMiscInfo9(bool includeTableName = false)  
		{ 
			string ret = "Switch_Misc_Info_9";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnSwitchMiscInfo10(bool includeTableName = false)  
		{ 
			string ret = "Switch_Misc_Info_10";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		/// <summary>
		/// The five misc date columns follow the same numbered pattern, running from 1 to 5.
		/// </summary>
		public string FnSwitchMiscDate1(bool includeTableName = false)  
		{ 
			string ret = "Switch_Misc_Date_1";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnSwitchMiscDate2(bool includeTableName = false)  
		{ 
			string ret = "Switch_Misc_Date_2";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnSwitchMiscDate3(bool includeTableName = false)  
		{ 
			string ret = "Switch_Misc_Date_3";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnSwitchMiscDate4(bool includeTableName = false)  
		{ 
			string ret = "Switch_Misc_Date_4";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
		public string FnSwitchMiscDate5(bool includeTableName = false)  
		{ 
			string ret = "Switch_Misc_Date_5";

			if (includeTableName)
			{
				ret = "Switch" + "." + ret;
			}

			return ret;
		}
	}

	/// <summary>
	/// Serializable marks the row for .NET serialization. ExplicitColumns limits NPoco mapping to
	/// properties that carry an NPoco Column attribute, so a new property without one is skipped by
	/// NPoco. The reflection TableOrView and the NPoco TableName both name the table that
	/// SchemaName returns.
	/// </summary>
	[Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("Switch")]
	[Unique.Lib.NPoco.TableName("Switch")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
		/// <summary>
		/// GUID is marked as the key for both the reflection mapper and NPoco. As a non-nullable
		/// Guid, it can never be null in memory.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID") ] 
		[Unique.Lib.NPoco.Column("GUID")] 
		public Guid GUID
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Switch_Name") ] 
		[Unique.Lib.NPoco.Column("Switch_Name") ] 
		public string SwitchName
		{
			get;
			set;
		}

		/// <summary>
		/// SoftwareLoadGUID is a non-nullable Guid, unlike ResourceManagerGUID and
		/// LinkedAssociationSet, so this property cannot hold null while those two can.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SoftwareLoadGUID") ] 
		[Unique.Lib.NPoco.Column("SoftwareLoadGUID")] 
		public Guid SoftwareLoadGUID
		{
			get;
			set;
		}

		/// <summary>
		/// Manufacturer and SwitchType are bytes, which limits them to values from 0 through 255.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Manufacturer") ] 
		[Unique.Lib.NPoco.Column("Manufacturer")] 
		public byte Manufacturer
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Switch_Type") ] 
		[Unique.Lib.NPoco.Column("Switch_Type")] 
		public byte SwitchType
		{
			get;
			set;
		}

		/// <summary>
		/// UseRouting is a plain bool and is false on a new instance. AllowDuplicateDirectoryLine
		/// below is a bool?, so it can be left null when there is no value.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Use_Routing") ] 
		[Unique.Lib.NPoco.Column("Use_Routing")] 
		public bool UseRouting
		{
			get;
			set;
		}

		/// <summary>
		/// The three trunk route columns are free strings with no length or format check here.
		/// Compare treats null and "" as different values.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("DSN_Trunk_Route") ] 
		[Unique.Lib.NPoco.Column("DSN_Trunk_Route") ] 
		public string DSNTrunkRoute
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Commercial_Trunk_Route") ] 
		[Unique.Lib.NPoco.Column("Commercial_Trunk_Route") ] 
		public string CommercialTrunkRoute
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Message_Trunk_Route") ] 
		[Unique.Lib.NPoco.Column("Message_Trunk_Route") ] 
		public string MessageTrunkRoute
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Allow_Duplicate_Directory_Line") ] 
		[Unique.Lib.NPoco.Column("Allow_Duplicate_Directory_Line") ] 
		public bool? AllowDuplicateDirectoryLine
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Description") ] 
		[Unique.Lib.NPoco.Column("Description") ] 
		public string Description
		{
			get;
			set;
		}

		/// <summary>
		/// InstallDate and the five misc dates are DateTime?, so null means no date. Compare treats
		/// two nulls as equal and a null against any date as different.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Install_Date") ] 
		[Unique.Lib.NPoco.Column("Install_Date") ] 
		public DateTime? InstallDate
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("ResourceManagerGUID") ] 
		[Unique.Lib.NPoco.Column("ResourceManagerGUID") ] 
		public Guid? ResourceManagerGUID
		{
			get;
			set;
		}

		/// <summary>
		/// Both prefix lengths are byte?, so each holds a value from 0 to 255 or null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Port_HASU_Summary_Prefix_Length") ] 
		[Unique.Lib.NPoco.Column("Port_HASU_Summary_Prefix_Length") ] 
		public byte? PortHASUSummaryPrefixLength
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Port_HASU_Summary_Detail_Prefix_Length") ] 
		[Unique.Lib.NPoco.Column("Port_HASU_Summary_Detail_Prefix_Length") ] 
		public byte? PortHASUSummaryDetailPrefixLength
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Cache_Behavior_for_API") ] 
		[Unique.Lib.NPoco.Column("Cache_Behavior_for_API") ] 
		public byte? CacheBehaviorforAPI
		{
			get;
			set;
		}

		/// <summary>
		/// APIQueryResultLimit is the only int column. As an int?, it may be null, which Compare
		/// treats as distinct from 0.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("API_Query_Result_Limit") ] 
		[Unique.Lib.NPoco.Column("API_Query_Result_Limit") ] 
		public int? APIQueryResultLimit
		{
			get;
			set;
		}

		/// <summary>
		/// Stored as a nullable Guid, so null is distinct from every Guid value, including in
		/// Compare.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Linked_Association_Set") ] 
		[Unique.Lib.NPoco.Column("Linked_Association_Set") ] 
		public Guid? LinkedAssociationSet
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Standard_Set_Preference") ] 
		[Unique.Lib.NPoco.Column("Standard_Set_Preference") ] 
		public byte? StandardSetPreference
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Standard_Directory_Prefix") ] 
		[Unique.Lib.NPoco.Column("Standard_Directory_Prefix") ] 
		public string StandardDirectoryPrefix
		{
			get;
			set;
		}

		/// <summary>
		/// The misc info properties map one to one onto Switch_Misc_Info_1 through
		/// Switch_Misc_Info_10, in the same order as their SchemaName methods and their Compare
		/// checks.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Switch_Misc_Info_1") ] 
		[Unique.Lib.NPoco.Column("Switch_Misc_Info_1") ] 
		public string SwitchMiscInfo1
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Switch_Misc_Info_2") ] 
		[Unique.Lib.NPoco.Column("Switch_Misc_Info_2") ] 
		public string SwitchMiscInfo2
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Switch_Misc_Info_3") ] 
		[Unique.Lib.NPoco.Column("Switch_Misc_Info_3") ] 
		public string SwitchMiscInfo3
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Switch_Misc_Info_4") ] 
		[Unique.Lib.NPoco.Column("Switch_Misc_Info_4") ] 
		public string SwitchMiscInfo4
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Switch_Misc_Info_5") ] 
		[Unique.Lib.NPoco.Column("Switch_Misc_Info_5") ] 
		public string SwitchMiscInfo5
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Switch_Misc_Info_6") ] 
		[Unique.Lib.NPoco.Column("Switch_Misc_Info_6") ] 
		public string SwitchMiscInfo6
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Switch_Misc_Info_7") ] 
		[Unique.Lib.NPoco.Column("Switch_Misc_Info_7") ] 
		public string SwitchMiscInfo7
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Switch_Misc_Info_8") ] 
		[Unique.Lib.NPoco.Column("Switch_Misc_Info_8") ] 
		public string SwitchMiscInfo8
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Switch_Misc_Info_9") ] 
		[Unique.Lib.NPoco.Column("Switch_Misc_Info_9") ] 
		public string SwitchMiscInfo9
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Switch_Misc_Info_10") ] 
		[Unique.Lib.NPoco.Column("Switch_Misc_Info_10") ] 
		public string SwitchMiscInfo10
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Switch_Misc_Date_1") ] 
		[Unique.Lib.NPoco.Column("Switch_Misc_Date_1") ] 
		public DateTime? SwitchMiscDate1
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Switch_Misc_Date_2") ] 
		[Unique.Lib.NPoco.Column("Switch_Misc_Date_2") ] 
		public DateTime? SwitchMiscDate2
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Switch_Misc_Date_3") ] 
		[Unique.Lib.NPoco.Column("Switch_Misc_Date_3") ] 
		public DateTime? SwitchMiscDate3
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Switch_Misc_Date_4") ] 
		[Unique.Lib.NPoco.Column("Switch_Misc_Date_4") ] 
		public DateTime? SwitchMiscDate4
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Switch_Misc_Date_5") ] 
		[Unique.Lib.NPoco.Column("Switch_Misc_Date_5") ] 
		public DateTime? SwitchMiscDate5
		{
			get;
			set;
		}

		#region Copy

		/// <summary>
		/// MemberwiseClone gives a shallow copy. Every property is a value type, a nullable value
		/// type or an immutable string, so setting a property on the copy leaves the original
		/// unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

		#endregion


	}

	public class Compare
	{
		/// <summary>
		/// Checks all 35 properties in declaration order, returning false at the first difference
		/// and true only if every one matches. A null argument throws NullReferenceException at the
		/// first check.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
    		if (first.GUID != second.GUID) return false;
    		// String != is ordinal and case-sensitive, so "abc" and "ABC" differ, and so do null
    		// and "".
    		if (first.SwitchName != second.SwitchName) return false;
    		if (first.SoftwareLoadGUID != second.SoftwareLoadGUID) return false;
    		if (first.Manufacturer != second.Manufacturer) return false;
    		if (first.SwitchType != second.SwitchType) return false;
    		if (first.UseRouting != second.UseRouting) return false;
    		if (first.DSNTrunkRoute != second.DSNTrunkRoute) return false;
    		if (first.CommercialTrunkRoute != second.CommercialTrunkRoute) return false;
    		if (first.MessageTrunkRoute != second.MessageTrunkRoute) return false;
    		// For bool?, the lifted != is true when exactly one side is null, so null versus false
    		// counts as a difference. Two nulls compare equal.
    		if (first.AllowDuplicateDirectoryLine != second.AllowDuplicateDirectoryLine) return false;
    		if (first.Description != second.Description) return false;
    		// DateTime equality compares ticks only, so two dates with the same ticks but a
    		// different Kind match. Null against a date does not match.
    		if (first.InstallDate != second.InstallDate) return false;
    		if (first.ResourceManagerGUID != second.ResourceManagerGUID) return false;
    		if (first.PortHASUSummaryPrefixLength != second.PortHASUSummaryPrefixLength) return false;
    		if (first.PortHASUSummaryDetailPrefixLength != second.PortHASUSummaryDetailPrefixLength) return false;
    		if (first.CacheBehaviorforAPI != second.CacheBehaviorforAPI) return false;
    		if (first.APIQueryResultLimit != second.APIQueryResultLimit) return false;
    		if (first.LinkedAssociationSet != second.LinkedAssociationSet) return false;
    		if (first.StandardSetPreference != second.StandardSetPreference) return false;
    		if (first.StandardDirectoryPrefix != second.StandardDirectoryPrefix) return false;
    		if (first.SwitchMiscInfo1 != second.SwitchMiscInfo1) return false;
    		if (first.SwitchMiscInfo2 != second.SwitchMiscInfo2) return false;
    		if (first.SwitchMiscInfo3 != second.SwitchMiscInfo3) return false;
    		if (first.SwitchMiscInfo4 != second.SwitchMiscInfo4) return false;
    		if (first.SwitchMiscInfo5 != second.SwitchMiscInfo5) return false;
    		if (first.SwitchMiscInfo6 != second.SwitchMiscInfo6) return false;
    		if (first.SwitchMiscInfo7 != second.SwitchMiscInfo7) return false;
    		if (first.SwitchMiscInfo8 != second.SwitchMiscInfo8) return false;
    		if (first.SwitchMiscInfo9 != second.SwitchMiscInfo9) return false;
    		if (first.SwitchMiscInfo10 != second.SwitchMiscInfo10) return false;
    		if (first.SwitchMiscDate1 != second.SwitchMiscDate1) return false;
    		if (first.SwitchMiscDate2 != second.SwitchMiscDate2) return false;
    		if (first.SwitchMiscDate3 != second.SwitchMiscDate3) return false;
    		if (first.SwitchMiscDate4 != second.SwitchMiscDate4) return false;
    		// A property added to DTOBasic is not compared unless a line is added here, so two
    		// rows that differ only in that property would still match.
    		if (first.SwitchMiscDate5 != second.SwitchMiscDate5) return false;

    		return true;
		}
	}

    /// <summary>
    /// Query derives from CommonTableQuery&lt;DTOBasic&gt;. GetHelper is static, so no Query
    /// instance is needed to obtain a helper.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new InstanceTableQuery on each call, typed with DTOBasic as the row and
        /// SchemaName as the source of column names; nothing is cached between calls.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
