/*
 * Gives the column names of the ConfiguredSetsLocationMisc table or view, covering location,
 * switch, organization, emergency location and twenty numbered miscellaneous fields. SchemaDef
 * offers them as compile-time constants, which can be used in attribute arguments and case labels.
 * SchemaName returns the same strings from instance methods whose includeTableName flag turns a
 * bare name into one qualified with the source name. Neither class holds state or refers to the
 * other, and they agree only because the literals are written out identically in both.
 */
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ConfiguredSetsLocationMisc
{
	/// <summary>
	/// Constants are inlined into calling assemblies at compile time, so other projects see a
	/// change made here only after they are rebuilt.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// This literal also appears in SchemaName.TableOrViewName and as the prefix inside every
		/// Fn method below, so a rename must touch each copy.
		/// </summary>
		public const string TableOrViewName = "ConfiguredSetsLocationMisc";
		public const string FdGUID = "GUID";
		/// <summary>
		/// Key columns such as SiteGUID and OrganizationGUID sit alongside text columns like Site
		/// and Organization_Name, so both identifiers and readable names are available from the one
		/// source.
		/// </summary>
		public const string FdSiteGUID = "SiteGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdBuildingName = "Building_Name";
		public const string FdDirectoryBuildingName = "Directory_Building_Name";
		public const string FdFloor = "Floor";
		public const string FdRoom = "Room";
		public const string FdJack = "Jack";
		public const string FdFirstConnection = "First_Connection";
		public const string FdFirstPair = "First_Pair";
		public const string FdPrimaryNumber = "Primary_Number";
		public const string FdPortName = "Port_Name";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdSite = "Site";
		public const string FdSwitchName = "Switch_Name";
		public const string FdOrganizationName = "Organization_Name";
		public const string FdTroubleRestorationPriority = "Trouble_Restoration_Priority";
		/// <summary>
		/// The Emergency_Location constants form a group separate from Building_Name, Floor and
		/// Room above, and picking one or the other reads different columns.
		/// </summary>
		public const string FdEmergencyLocationExtension = "Emergency_Location_Extension";
		public const string FdEmergencyLocationBuilding = "Emergency_Location_Building";
		public const string FdEmergencyLocationFloor = "Emergency_Location_Floor";
		public const string FdEmergencyLocationRoom = "Emergency_Location_Room";
		/// <summary>
		/// Twenty Set_Misc columns follow one pattern: constant FdSetMiscN holds "Set_Misc_N", so
		/// FdSetMisc7 is "Set_Misc_7". The C# names drop the underscore that the column names keep.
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
		/// <summary>
		/// Set_Misc_20 ends the series, so adding a column means a new constant here and a matching
		/// FnSetMisc method in SchemaName.
		/// </summary>
		public const string FdSetMisc20 = "Set_Misc_20";
	}
	/// <summary>
	/// Has no fields, so every instance returns the same strings and one instance can serve any
	/// number of callers.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Unlike the Fn methods, it takes no flag and always returns the bare source name, which
		/// is the same value they use as their prefix.
		/// </summary>
		public string TableOrViewName()
		{
			return "ConfiguredSetsLocationMisc";
		}
		/// <summary>
		/// Every Fn method has this shape: start from the bare column name and prepend the source
		/// name and a dot only when includeTableName is true.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string res = "GUID";
			// FnGUID() returns "GUID" and FnGUID(true) returns "ConfiguredSetsLocationMisc.GUID".
			// No brackets or quotes are added, so the result is exactly name, dot and column.
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnSiteGUID(bool includeTableName = false)
		{
			string res = "SiteGUID";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnOrganizationGUID(bool includeTableName = false)
		{
			string res = "OrganizationGUID";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		/// <summary>
		/// Building_Name and Directory_Building_Name are distinct columns, so FnBuildingName and
		/// FnDirectoryBuildingName are not interchangeable.
		/// </summary>
		public string FnBuildingName(bool includeTableName = false)
		{
			string res = "Building_Name";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnDirectoryBuildingName(bool includeTableName = false)
		{
			string res = "Directory_Building_Name";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnFloor(bool includeTableName = false)
		{
			string res = "Floor";
			// FnFloor(true) gives "ConfiguredSetsLocationMisc.Floor", the form needed when a
			// joined source also has a Floor column and the bare name would be ambiguous.
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnRoom(bool includeTableName = false)
		{
			string res = "Room";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnJack(bool includeTableName = false)
		{
			string res = "Jack";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnFirstConnection(bool includeTableName = false)
		{
			string res = "First_Connection";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnFirstPair(bool includeTableName = false)
		{
			string res = "First_Pair";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnPrimaryNumber(bool includeTableName = false)
		{
			string res = "Primary_Number";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnPortName(bool includeTableName = false)
		{
			string res = "Port_Name";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		/// <summary>
		/// Returns the same text as FdSwitchGUID; the method form only adds the optional prefix.
		/// </summary>
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string res = "SwitchGUID";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnSite(bool includeTableName = false)
		{
			string res = "Site";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnSwitchName(bool includeTableName = false)
		{
			string res = "Switch_Name";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnOrganizationName(bool includeTableName = false)
		{
			string res = "Organization_Name";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnTroubleRestorationPriority(bool includeTableName = false)
		{
			string res = "Trouble_Restoration_Priority";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		/// <summary>
		/// The four FnEmergencyLocation methods match the Emergency_Location constants in SchemaDef
		/// one for one.
		/// </summary>
		public string FnEmergencyLocationExtension(bool includeTableName = false)
		{
			string res = "Emergency_Location_Extension";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnEmergencyLocationBuilding(bool includeTableName = false)
		{
			string res = "Emergency_Location_Building";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnEmergencyLocationFloor(bool includeTableName = false)
		{
			string res = "Emergency_Location_Floor";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnEmergencyLocationRoom(bool includeTableName = false)
		{
			string res = "Emergency_Location_Room";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		/// <summary>
		/// FnSetMisc1 to FnSetMisc20 each return "Set_Misc_" plus their number, so FnSetMisc3(true)
		/// gives "ConfiguredSetsLocationMisc.Set_Misc_3". No method takes the number as an
		/// argument.
		/// </summary>
		public string FnSetMisc1(bool includeTableName = false)
		{
			string res = "Set_Misc_1";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnSetMisc2(bool includeTableName = false)
		{
			string res = "Set_Misc_2";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnSetMisc3(bool includeTableName = false)
		{
			string res = "Set_Misc_3";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnSetMisc4(bool includeTableName = false)
		{
			string res = "Set_Misc_4";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnSetMisc5(bool includeTableName = false)
		{
			string res = "Set_Misc_5";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnSetMisc6(bool includeTableName = false)
		{
			string res = "Set_Misc_6";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnSetMisc7(bool includeTableName = false)
		{
			string res = "Set_Misc_7";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnSetMisc8(bool includeTableName = false)
		{
			string res = "Set_Misc_8";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnSetMisc9(bool includeTableName = false)
		{
			string res = "Set_Misc_9";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		/// <summary>
		/// From here the suffix has two digits, and the earlier ones are not zero-padded, so
		/// FnSetMisc1 returns "Set_Misc_1", not "Set_Misc_01".
		/// </summary>
		public string FnSetMisc10(bool includeTableName = false)
		{
			string res = "Set_Misc_10";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnSetMisc11(bool includeTableName = false)
		{
			string res = "Set_Misc_11";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnSetMisc12(bool includeTableName = false)
		{
			string res = "Set_Misc_12";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnSetMisc13(bool includeTableName = false)
		{
			string res = "Set_Misc_13";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnSetMisc14(bool includeTableName = false)
		{
			string res = "Set_Misc_14";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnSetMisc15(bool includeTableName = false)
		{
			string res = "Set_Misc_15";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnSetMisc16(bool includeTableName = false)
		{
			string res = "Set_Misc_16";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnSetMisc17(bool includeTableName = false)
		{
			string res = "Set_Misc_17";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnSetMisc18(bool includeTableName = false)
		{
			string res = "Set_Misc_18";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		public string FnSetMisc19(bool includeTableName = false)
		{
			string res = "Set_Misc_19";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
		/// <summary>
		/// Last of the series; with includeTableName true it returns
		/// "ConfiguredSetsLocationMisc.Set_Misc_20".
		/// </summary>
		public string FnSetMisc20(bool includeTableName = false)
		{
			string res = "Set_Misc_20";
			if(includeTableName) res = "ConfiguredSetsLocationMisc." + res;
			return res;
		}
	}
}
