/*
 * Maps the columns of the BulkImportCircuit table to their names as strings, so that callers name
 * columns through method calls instead of literals. Every Fn method follows one pattern: it starts
 * from the bare column name and, only when includeTableName is true, prefixes it with
 * "BulkImportCircuit." to form a table-qualified name. TableOrViewName returns the unqualified
 * table name that matches that prefix. The class has no fields and keeps no state, so its methods
 * may be called in any order, on any instance, as often as needed, and repeated calls return equal
 * strings.
 */
using System;
using Unique.CAIRS.Common.Schema.Interfaces;

namespace Unique.DTO.Table.BulkImportCircuit
{
	#region ReSharper disable

    /// <summary>
    /// Implements four interfaces from the common schema namespace, so code written against any one
    /// of them can be handed an instance of this class; which members each interface requires is
    /// set there. The [Serializable] attribute marks the type for runtime serialization, but since
    /// the class declares no instance fields, a serialized copy carries no data and rebuilds into
    /// an object that answers exactly as the original does. Every member is an instance method, so
    /// a caller must create an object even though no method reads instance state.
    /// </summary>
    [Serializable]
    public class SchemaName : IBulkImportRecordCrossConnect, IBulkImportRecordLocation, IBulkImportRecordBillable, IBulkImportRecordBase
    {
		#region Internal

		/// <summary>
		/// Returns the bare table name with no schema part, brackets or quotes. Every Fn method
		/// types the same text again as its own prefix literal rather than reading it from here.
		/// Renaming the table therefore means changing this literal and every prefix together; if
		/// only one side changes, qualified names such as "BulkImportCircuit.GUID" stop matching
		/// the name this method reports.
		/// </summary>
		public string TableOrViewName()
		{
			return "BulkImportCircuit";
		}

        #endregion

		#region Circuit

		/// <summary>
		/// Traced with the default argument, u stays "GUID" and is returned unchanged; with
		/// includeTableName true, u is replaced by "BulkImportCircuit." + "GUID", giving
		/// "BulkImportCircuit.GUID". The concatenation inserts only a dot, with no spaces and no
		/// identifier quoting, so any quoting a caller needs has to be added around the returned
		/// string by that caller.
		/// </summary>
		public string FnGUID(bool includeTableName = false) { var u = "GUID"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }

		#endregion

		#region Resolution

		/// <summary>
		/// Because includeTableName is an optional parameter, C# compiles its default value of
		/// false into each call site. Changing the default on any of these methods would leave
		/// callers that are already built still passing the old value until they are recompiled, so
		/// the default is best treated as fixed.
		/// </summary>
		public string FnImportStatus(bool includeTableName = false) { var u = "Import_Status"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// Column names mix styles: words here are joined by underscores ("Import_Process_Notes"),
		/// while others, such as the names ending in GUID, run words together. The column text
		/// therefore cannot be derived mechanically from the method name, and it has to be copied
		/// exactly when a method is added or changed.
		/// </summary>
		public string FnImportProcessNotes(bool includeTableName = false) { var u = "Import_Process_Notes"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }

		#endregion

		#region General

		/// <summary>
		/// FnCircuitName() returns "Circuit_Name" and FnCircuitName(true) returns
		/// "BulkImportCircuit.Circuit_Name"; each method in this group changes only its literal, so
		/// the branch on includeTableName behaves identically across them.
		/// </summary>
		public string FnCircuitName(bool includeTableName = false) { var u = "Circuit_Name"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// "CircuitTypeGUID" has no underscores, although the neighbouring names do. A helper that
		/// built names by inserting underscores between the words of the method name would produce
		/// "Circuit_Type_GUID" and miss this column.
		/// </summary>
		public string FnCircuitTypeGUID(bool includeTableName = false) { var u = "CircuitTypeGUID"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitDescription(bool includeTableName = false) { var u = "Circuit_Description"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// The method name reads DefaultNeededPaths while the column is "Default_Needed_Paths"; a
		/// search for one spelling in SQL text will not find the other.
		/// </summary>
		public string FnDefaultNeededPaths(bool includeTableName = false) { var u = "Default_Needed_Paths"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnTroubleRestorationPriority(bool includeTableName = false) { var u = "Trouble_Restoration_Priority"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// Single-word names such as "Bandwidth" and "Official" are returned unchanged when
		/// unqualified, so only in cases like these does the method name minus its Fn prefix equal
		/// the column name.
		/// </summary>
		public string FnBandwidth(bool includeTableName = false) { var u = "Bandwidth"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnOfficial(bool includeTableName = false) { var u = "Official"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }

		#endregion

		#region Generic Fields

		/// <summary>
		/// Forty numbered generic columns follow, Circuit_Misc_1 through Circuit_Misc_40, each with
		/// its own method. No method takes an index, so code that walks all of them has to call
		/// each method in turn or build the string itself. The number is written without zero
		/// padding, so in plain string order "Circuit_Misc_10" sorts before "Circuit_Misc_2".
		/// </summary>
		public string FnCircuitMisc1(bool includeTableName = false) { var u = "Circuit_Misc_1"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc2(bool includeTableName = false) { var u = "Circuit_Misc_2"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc3(bool includeTableName = false) { var u = "Circuit_Misc_3"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc4(bool includeTableName = false) { var u = "Circuit_Misc_4"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc5(bool includeTableName = false) { var u = "Circuit_Misc_5"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc6(bool includeTableName = false) { var u = "Circuit_Misc_6"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc7(bool includeTableName = false) { var u = "Circuit_Misc_7"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc8(bool includeTableName = false) { var u = "Circuit_Misc_8"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc9(bool includeTableName = false) { var u = "Circuit_Misc_9"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// From 10 onward the suffix has two digits, so code that takes the number from the column
		/// name has to read everything after the last underscore rather than a single final
		/// character; for "Circuit_Misc_10" that yields 10, not 0.
		/// </summary>
		public string FnCircuitMisc10(bool includeTableName = false) { var u = "Circuit_Misc_10"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc11(bool includeTableName = false) { var u = "Circuit_Misc_11"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc12(bool includeTableName = false) { var u = "Circuit_Misc_12"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc13(bool includeTableName = false) { var u = "Circuit_Misc_13"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc14(bool includeTableName = false) { var u = "Circuit_Misc_14"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc15(bool includeTableName = false) { var u = "Circuit_Misc_15"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc16(bool includeTableName = false) { var u = "Circuit_Misc_16"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc17(bool includeTableName = false) { var u = "Circuit_Misc_17"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc18(bool includeTableName = false) { var u = "Circuit_Misc_18"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc19(bool includeTableName = false) { var u = "Circuit_Misc_19"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc20(bool includeTableName = false) { var u = "Circuit_Misc_20"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc21(bool includeTableName = false) { var u = "Circuit_Misc_21"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc22(bool includeTableName = false) { var u = "Circuit_Misc_22"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc23(bool includeTableName = false) { var u = "Circuit_Misc_23"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc24(bool includeTableName = false) { var u = "Circuit_Misc_24"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc25(bool includeTableName = false) { var u = "Circuit_Misc_25"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc26(bool includeTableName = false) { var u = "Circuit_Misc_26"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc27(bool includeTableName = false) { var u = "Circuit_Misc_27"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc28(bool includeTableName = false) { var u = "Circuit_Misc_28"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc29(bool includeTableName = false) { var u = "Circuit_Misc_29"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc30(bool includeTableName = false) { var u = "Circuit_Misc_30"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc31(bool includeTableName = false) { var u = "Circuit_Misc_31"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc32(bool includeTableName = false) { var u = "Circuit_Misc_32"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc33(bool includeTableName = false) { var u = "Circuit_Misc_33"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc34(bool includeTableName = false) { var u = "Circuit_Misc_34"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc35(bool includeTableName = false) { var u = "Circuit_Misc_35"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc36(bool includeTableName = false) { var u = "Circuit_Misc_36"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc37(bool includeTableName = false) { var u = "Circuit_Misc_37"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc38(bool includeTableName = false) { var u = "Circuit_Misc_38"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCircuitMisc39(bool includeTableName = false) { var u = "Circuit_Misc_39"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// Circuit_Misc_40 is the highest generic circuit column named here; a 41st column would
		/// need its own method added to this run, with the same pattern and prefix.
		/// </summary>
		public string FnCircuitMisc40(bool includeTableName = false) { var u = "Circuit_Misc_40"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }

		#endregion

		#region Administrative

		/// <summary>
		/// The Administrative group names a free-text Notes column, several columns whose names end
		/// in GUID, and two billing dates. Only names are produced here, so column types,
		/// nullability and date formats come from the table itself and are not checked by this
		/// class.
		/// </summary>
		public string FnNotes(bool includeTableName = false) { var u = "Notes"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// Names ending in GUID carry no underscore before the suffix ("SiteGUID", "AccountGUID"),
		/// unlike the underscored billing date names below; qualified, FnSiteGUID(true) returns
		/// "BulkImportCircuit.SiteGUID".
		/// </summary>
		public string FnSiteGUID(bool includeTableName = false) { var u = "SiteGUID"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnOrganizationGUID(bool includeTableName = false) { var u = "OrganizationGUID"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnSubscriberGUID(bool includeTableName = false) { var u = "SubscriberGUID"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCustomerCodeGUID(bool includeTableName = false) { var u = "CustomerCodeGUID"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnAccountGUID(bool includeTableName = false) { var u = "AccountGUID"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// FnBillingStartDate and FnBillingEndDate return separate columns; this class only
		/// supplies their names and imposes no ordering between the two dates.
		/// </summary>
		public string FnBillingStartDate(bool includeTableName = false) { var u = "Billing_Start_Date"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnBillingEndDate(bool includeTableName = false) { var u = "Billing_End_Date"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }

		#endregion

		#region Location

		/// <summary>
		/// FnBuildingGUID(true) traces to "BulkImportCircuit.BuildingGUID"; the Location names
		/// below mix this run-together style with underscored ones such as "Network_Device_Port".
		/// </summary>
		public string FnBuildingGUID(bool includeTableName = false) { var u = "BuildingGUID"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnFloor(bool includeTableName = false) { var u = "Floor"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnRoom(bool includeTableName = false) { var u = "Room"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnJack(bool includeTableName = false) { var u = "Jack"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// Both network device names are underscored in full: FnNetworkDeviceIdentifier() returns
		/// "Network_Device_Identifier", and FnNetworkDevicePort(true) returns
		/// "BulkImportCircuit.Network_Device_Port".
		/// </summary>
		public string FnNetworkDeviceIdentifier(bool includeTableName = false) { var u = "Network_Device_Identifier"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnNetworkDevicePort(bool includeTableName = false) { var u = "Network_Device_Port"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// Terminal_Position and Path_Position are distinct columns; a caller that swaps the two
		/// methods still gets a valid column name, so the mix-up would not show as an error from
		/// this class.
		/// </summary>
		public string FnTerminalPosition(bool includeTableName = false) { var u = "Terminal_Position"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnPathPosition(bool includeTableName = false) { var u = "Path_Position"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }

		#endregion

		#region Cross-Position

		/// <summary>
		/// The Cross-Position group has 89 methods in four runs: five Cross_By_Position names; a
		/// From set of building, terminal, connection group and four paths; a To set with the same
		/// seven parts; then ten numbered groups of seven names each (building, terminal,
		/// connection group and four paths), so 5 + 7 + 7 + 70 = 89.
		/// </summary>
		public string FnCrossByPositionBuilding(bool includeTableName = false) { var u = "Cross_By_Position_Building"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossByPositionTerminal(bool includeTableName = false) { var u = "Cross_By_Position_Terminal"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossByPositionConnectionGroup(bool includeTableName = false) { var u = "Cross_By_Position_Connection_Group"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossByPositionPath(bool includeTableName = false) { var u = "Cross_By_Position_Path"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossByPositionPathUsage(bool includeTableName = false) { var u = "Cross_By_Position_Path_Usage"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// The From set holds one building, one terminal and one connection group, then paths 1 to
		/// 4 ("Cross_From_Path_1" through "Cross_From_Path_4"); it is unnumbered, so From and To
		/// each have exactly one set.
		/// </summary>
		public string FnCrossFromBuilding(bool includeTableName = false) { var u = "Cross_From_Building"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossFromTerminal(bool includeTableName = false) { var u = "Cross_From_Terminal"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossFromConnectionGroup(bool includeTableName = false) { var u = "Cross_From_Connection_Group"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossFromPath1(bool includeTableName = false) { var u = "Cross_From_Path_1"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossFromPath2(bool includeTableName = false) { var u = "Cross_From_Path_2"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossFromPath3(bool includeTableName = false) { var u = "Cross_From_Path_3"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossFromPath4(bool includeTableName = false) { var u = "Cross_From_Path_4"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// The To set mirrors the From set name for name, with To in place of From;
		/// FnCrossToPath3(true) returns "BulkImportCircuit.Cross_To_Path_3".
		/// </summary>
		public string FnCrossToBuilding(bool includeTableName = false) { var u = "Cross_To_Building"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossToTerminal(bool includeTableName = false) { var u = "Cross_To_Terminal"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossToConnectionGroup(bool includeTableName = false) { var u = "Cross_To_Connection_Group"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossToPath1(bool includeTableName = false) { var u = "Cross_To_Path_1"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossToPath2(bool includeTableName = false) { var u = "Cross_To_Path_2"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossToPath3(bool includeTableName = false) { var u = "Cross_To_Path_3"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossToPath4(bool includeTableName = false) { var u = "Cross_To_Path_4"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// Numbered groups start here. Building, terminal and connection group put the group number
		/// last ("Cross_Building_1"), while path names put the group number before the path number
		/// ("Cross_Group_1_Path_1"). Tracing FnCrossGroup3Path2 gives "Cross_Group_3_Path_2", which
		/// is group 3, path 2.
		/// </summary>
		public string FnCrossBuilding1(bool includeTableName = false) { var u = "Cross_Building_1"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossTerminal1(bool includeTableName = false) { var u = "Cross_Terminal_1"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossConnectionGroup1(bool includeTableName = false) { var u = "Cross_Connection_Group_1"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// Every numbered group has exactly four paths, so the path number in these names runs from
		/// 1 to 4; a fifth path would need a new method in each of the ten groups.
		/// </summary>
		public string FnCrossGroup1Path1(bool includeTableName = false) { var u = "Cross_Group_1_Path_1"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup1Path2(bool includeTableName = false) { var u = "Cross_Group_1_Path_2"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup1Path3(bool includeTableName = false) { var u = "Cross_Group_1_Path_3"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup1Path4(bool includeTableName = false) { var u = "Cross_Group_1_Path_4"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossBuilding2(bool includeTableName = false) { var u = "Cross_Building_2"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossTerminal2(bool includeTableName = false) { var u = "Cross_Terminal_2"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossConnectionGroup2(bool includeTableName = false) { var u = "Cross_Connection_Group_2"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup2Path1(bool includeTableName = false) { var u = "Cross_Group_2_Path_1"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup2Path2(bool includeTableName = false) { var u = "Cross_Group_2_Path_2"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup2Path3(bool includeTableName = false) { var u = "Cross_Group_2_Path_3"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup2Path4(bool includeTableName = false) { var u = "Cross_Group_2_Path_4"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossBuilding3(bool includeTableName = false) { var u = "Cross_Building_3"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossTerminal3(bool includeTableName = false) { var u = "Cross_Terminal_3"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossConnectionGroup3(bool includeTableName = false) { var u = "Cross_Connection_Group_3"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup3Path1(bool includeTableName = false) { var u = "Cross_Group_3_Path_1"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup3Path2(bool includeTableName = false) { var u = "Cross_Group_3_Path_2"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup3Path3(bool includeTableName = false) { var u = "Cross_Group_3_Path_3"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup3Path4(bool includeTableName = false) { var u = "Cross_Group_3_Path_4"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossBuilding4(bool includeTableName = false) { var u = "Cross_Building_4"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossTerminal4(bool includeTableName = false) { var u = "Cross_Terminal_4"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossConnectionGroup4(bool includeTableName = false) { var u = "Cross_Connection_Group_4"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup4Path1(bool includeTableName = false) { var u = "Cross_Group_4_Path_1"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup4Path2(bool includeTableName = false) { var u = "Cross_Group_4_Path_2"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup4Path3(bool includeTableName = false) { var u = "Cross_Group_4_Path_3"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup4Path4(bool includeTableName = false) { var u = "Cross_Group_4_Path_4"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossBuilding5(bool includeTableName = false) { var u = "Cross_Building_5"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossTerminal5(bool includeTableName = false) { var u = "Cross_Terminal_5"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossConnectionGroup5(bool includeTableName = false) { var u = "Cross_Connection_Group_5"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup5Path1(bool includeTableName = false) { var u = "Cross_Group_5_Path_1"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup5Path2(bool includeTableName = false) { var u = "Cross_Group_5_Path_2"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup5Path3(bool includeTableName = false) { var u = "Cross_Group_5_Path_3"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup5Path4(bool includeTableName = false) { var u = "Cross_Group_5_Path_4"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// Groups 6 to 10 keep the same seven-name layout as groups 1 to 5, so the position of a
		/// method within its block tells its role: building, terminal, connection group, then paths
		/// 1 to 4.
		/// </summary>
		public string FnCrossBuilding6(bool includeTableName = false) { var u = "Cross_Building_6"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossTerminal6(bool includeTableName = false) { var u = "Cross_Terminal_6"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossConnectionGroup6(bool includeTableName = false) { var u = "Cross_Connection_Group_6"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup6Path1(bool includeTableName = false) { var u = "Cross_Group_6_Path_1"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup6Path2(bool includeTableName = false) { var u = "Cross_Group_6_Path_2"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup6Path3(bool includeTableName = false) { var u = "Cross_Group_6_Path_3"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup6Path4(bool includeTableName = false) { var u = "Cross_Group_6_Path_4"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossBuilding7(bool includeTableName = false) { var u = "Cross_Building_7"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossTerminal7(bool includeTableName = false) { var u = "Cross_Terminal_7"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossConnectionGroup7(bool includeTableName = false) { var u = "Cross_Connection_Group_7"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup7Path1(bool includeTableName = false) { var u = "Cross_Group_7_Path_1"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup7Path2(bool includeTableName = false) { var u = "Cross_Group_7_Path_2"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup7Path3(bool includeTableName = false) { var u = "Cross_Group_7_Path_3"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup7Path4(bool includeTableName = false) { var u = "Cross_Group_7_Path_4"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossBuilding8(bool includeTableName = false) { var u = "Cross_Building_8"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossTerminal8(bool includeTableName = false) { var u = "Cross_Terminal_8"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossConnectionGroup8(bool includeTableName = false) { var u = "Cross_Connection_Group_8"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup8Path1(bool includeTableName = false) { var u = "Cross_Group_8_Path_1"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup8Path2(bool includeTableName = false) { var u = "Cross_Group_8_Path_2"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup8Path3(bool includeTableName = false) { var u = "Cross_Group_8_Path_3"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup8Path4(bool includeTableName = false) { var u = "Cross_Group_8_Path_4"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossBuilding9(bool includeTableName = false) { var u = "Cross_Building_9"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossTerminal9(bool includeTableName = false) { var u = "Cross_Terminal_9"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossConnectionGroup9(bool includeTableName = false) { var u = "Cross_Connection_Group_9"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup9Path1(bool includeTableName = false) { var u = "Cross_Group_9_Path_1"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup9Path2(bool includeTableName = false) { var u = "Cross_Group_9_Path_2"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup9Path3(bool includeTableName = false) { var u = "Cross_Group_9_Path_3"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup9Path4(bool includeTableName = false) { var u = "Cross_Group_9_Path_4"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// Group 10 is the last numbered cross group, and its group number has two digits. In
		/// "Cross_Group_10_Path_4" the group number has to be read as the digits after "Group_" and
		/// before "_Path", not as one character.
		/// </summary>
		public string FnCrossBuilding10(bool includeTableName = false) { var u = "Cross_Building_10"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossTerminal10(bool includeTableName = false) { var u = "Cross_Terminal_10"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossConnectionGroup10(bool includeTableName = false) { var u = "Cross_Connection_Group_10"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup10Path1(bool includeTableName = false) { var u = "Cross_Group_10_Path_1"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup10Path2(bool includeTableName = false) { var u = "Cross_Group_10_Path_2"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnCrossGroup10Path3(bool includeTableName = false) { var u = "Cross_Group_10_Path_3"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// FnCrossGroup10Path4(true) traces to "BulkImportCircuit.Cross_Group_10_Path_4", the last
		/// name in the Cross-Position group.
		/// </summary>
		public string FnCrossGroup10Path4(bool includeTableName = false) { var u = "Cross_Group_10_Path_4"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }

		#endregion

		#region Segment Group

		/// <summary>
		/// The Segment Group names describe segment-level data next to the circuit columns above;
		/// FnSegmentNumber(true) returns "BulkImportCircuit.Segment_Number".
		/// </summary>
		public string FnSegmentNumber(bool includeTableName = false) { var u = "Segment_Number"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// FnLocalCircuitID returns "Local_Circuit_ID", with the final ID kept as an upper-case
		/// word after its own underscore.
		/// </summary>
		public string FnLocalCircuitID(bool includeTableName = false) { var u = "Local_Circuit_ID"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnSegmentDescription(bool includeTableName = false) { var u = "Segment_Description"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// FnDBGain returns "DB_Gain": the leading DB in the method name becomes its own word,
		/// followed by an underscore, so the column does not read DBGain.
		/// </summary>
		public string FnDBGain(bool includeTableName = false) { var u = "DB_Gain"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// The segment generic columns spell out "Miscellaneous", while the circuit ones use
		/// "Misc", and there are five here against forty above. The two families are separate
		/// columns, and a name built from the wrong family's pattern will not match.
		/// </summary>
		public string FnSegmentMiscellaneous1(bool includeTableName = false) { var u = "Segment_Miscellaneous_1"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnSegmentMiscellaneous2(bool includeTableName = false) { var u = "Segment_Miscellaneous_2"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnSegmentMiscellaneous3(bool includeTableName = false) { var u = "Segment_Miscellaneous_3"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnSegmentMiscellaneous4(bool includeTableName = false) { var u = "Segment_Miscellaneous_4"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnSegmentMiscellaneous5(bool includeTableName = false) { var u = "Segment_Miscellaneous_5"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }

		#endregion

		#region System IDs

		/// <summary>
		/// The System ID names follow the run-together GUID style with no underscores, for example
		/// "BulkImportProjectGUID" and "BulkImportFileGUID".
		/// </summary>
		public string FnBulkImportProjectGUID(bool includeTableName = false) { var u = "BulkImportProjectGUID"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		public string FnBulkImportFileGUID(bool includeTableName = false) { var u = "BulkImportFileGUID"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }
		/// <summary>
		/// FnImportedRecordGUID(true) traces to "BulkImportCircuit.ImportedRecordGUID"; as
		/// everywhere else in this class, the table prefix is a literal typed in the method and has
		/// to match the text returned by TableOrViewName.
		/// </summary>
		public string FnImportedRecordGUID(bool includeTableName = false) { var u = "ImportedRecordGUID"; if (includeTableName) u = "BulkImportCircuit."+u; return u; }

		#endregion
	}

	#endregion

}
