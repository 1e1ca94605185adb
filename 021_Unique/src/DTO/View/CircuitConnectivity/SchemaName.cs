/*
 * Supplies the literal names of the CircuitConnectivity source and its columns as strings, so
 * calling code can build query text without typing the names by hand. TableOrViewName gives the
 * source name, and each Fn method gives one column name. Each Fn method can also return that
 * column qualified by the source name. The class has no fields, so a result never depends on the
 * instance used or on earlier calls. No escaping or bracketing is added to any name, so callers
 * must add whatever quoting their query text needs.
 */
namespace Unique.DTO.View.CircuitConnectivity
{
	/// <summary>
	/// Each Fn method follows one pattern: start from a fixed column string and, only when
	/// includeTableName is true, prepend "CircuitConnectivity." with a dot separator. For example,
	/// FnFloor() returns "Floor" and FnFloor(true) returns "CircuitConnectivity.Floor". The prefix
	/// is written out in every method rather than taken from TableOrViewName. Renaming the source
	/// therefore means changing TableOrViewName and every Fn method together, or qualified names
	/// will point at the old source.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the bare source name with no schema or owner part in front. It is the same text
		/// the Fn methods use as their prefix, minus the trailing dot.
		/// </summary>
		public string TableOrViewName()
		{
			return "CircuitConnectivity";
		}

		/// <summary>
		/// The default of false gives the unqualified "GUID". Pass true wherever another source in
		/// the same statement may also have a column called GUID, so the reference is unambiguous;
		/// that gives "CircuitConnectivity.GUID".
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			// The result starts as the bare column name, which is also the final value on the
			// default path.
			var result = "GUID";
			// Concatenation happens only here, so the unqualified call allocates no new string
			// beyond the literal.
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		/// <summary>
		/// Returns "Circuit_Type", which uses underscores. Its related key column from
		/// FnCircuitTypeGUID is "CircuitTypeGUID", which has none. The two spellings must be kept
		/// exactly as returned when either is edited.
		/// </summary>
		public string FnCircuitType(bool includeTableName = false)
		{
			var result = "Circuit_Type";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnSite(bool includeTableName = false)
		{
			var result = "Site";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnOrganizationName(bool includeTableName = false)
		{
			var result = "Organization_Name";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnBuildingName(bool includeTableName = false)
		{
			var result = "Building_Name";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		/// <summary>
		/// The returned text differs from FnBuildingName only by the "Directory_" prefix. A typo
		/// here would silently target the other column if it happened to match.
		/// </summary>
		public string FnDirectoryBuildingName(bool includeTableName = false)
		{
			var result = "Directory_Building_Name";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnFloor(bool includeTableName = false)
		{
			var result = "Floor";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnRoom(bool includeTableName = false)
		{
			var result = "Room";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnJack(bool includeTableName = false)
		{
			var result = "Jack";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		/// <summary>
		/// FnConnectivityMisc1 to FnConnectivityMisc3 return "Connectivity_Misc_1" to
		/// "Connectivity_Misc_3". These are a separate numbered family from the Circuit_Misc
		/// columns, so the numbers in the two families do not line up.
		/// </summary>
		public string FnConnectivityMisc1(bool includeTableName = false)
		{
			var result = "Connectivity_Misc_1";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnConnectivityMisc2(bool includeTableName = false)
		{
			var result = "Connectivity_Misc_2";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnConnectivityMisc3(bool includeTableName = false)
		{
			var result = "Connectivity_Misc_3";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		/// <summary>
		/// FnCrossBuilding begins a run of "Cross_" columns. These continue through
		/// Cross_Directory_Building_Name, Cross_Terminal, Cross_Connection and Cross_Path_Number,
		/// each following the same qualification rule.
		/// </summary>
		public string FnCrossBuilding(bool includeTableName = false)
		{
			var result = "Cross_Building";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCrossDirectoryBuildingName(bool includeTableName = false)
		{
			var result = "Cross_Directory_Building_Name";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCrossTerminal(bool includeTableName = false)
		{
			var result = "Cross_Terminal";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCrossConnection(bool includeTableName = false)
		{
			var result = "Cross_Connection";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCrossPathNumber(bool includeTableName = false)
		{
			var result = "Cross_Path_Number";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		/// <summary>
		/// Returns "Terminal_Position". Like FnPathPosition below it, the column name keeps its
		/// underscore form even though the method name drops it.
		/// </summary>
		public string FnTerminalPosition(bool includeTableName = false)
		{
			var result = "Terminal_Position";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnPathPosition(bool includeTableName = false)
		{
			var result = "Path_Position";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitName(bool includeTableName = false)
		{
			var result = "Circuit_Name";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		/// <summary>
		/// This group of key columns (CircuitTypeGUID, SiteGUID, OrganizationGUID, SubscriberGUID)
		/// uses joined words with an upper-case "GUID" suffix and no underscores.
		/// </summary>
		public string FnCircuitTypeGUID(bool includeTableName = false)
		{
			var result = "CircuitTypeGUID";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnSiteGUID(bool includeTableName = false)
		{
			var result = "SiteGUID";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnOrganizationGUID(bool includeTableName = false)
		{
			var result = "OrganizationGUID";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnSubscriberGUID(bool includeTableName = false)
		{
			var result = "SubscriberGUID";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		/// <summary>
		/// The returned text is "TCOGuid", with "Guid" in mixed case unlike the neighbouring "GUID"
		/// columns. It is returned exactly as written, so any case-sensitive comparison must use
		/// this spelling.
		/// </summary>
		public string FnTCOGuid(bool includeTableName = false)
		{
			var result = "TCOGuid";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitDescription(bool includeTableName = false)
		{
			var result = "Circuit_Description";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnDefaultNeededPaths(bool includeTableName = false)
		{
			var result = "Default_Needed_Paths";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnTroubleRestorationPriority(bool includeTableName = false)
		{
			var result = "Trouble_Restoration_Priority";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnBandwidth(bool includeTableName = false)
		{
			var result = "Bandwidth";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		/// <summary>
		/// FnCircuitMisc1 to FnCircuitMisc40 map their number straight into the string. For
		/// example, FnCircuitMisc27(true) yields "CircuitConnectivity.Circuit_Misc_27". The number
		/// carries no leading zero, so Misc 5 is "Circuit_Misc_5", not "Circuit_Misc_05".
		/// </summary>
		public string FnCircuitMisc1(bool includeTableName = false)
		{
			var result = "Circuit_Misc_1";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc2(bool includeTableName = false)
		{
			var result = "Circuit_Misc_2";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc3(bool includeTableName = false)
		{
			var result = "Circuit_Misc_3";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc4(bool includeTableName = false)
		{
			var result = "Circuit_Misc_4";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc5(bool includeTableName = false)
		{
			var result = "Circuit_Misc_5";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc6(bool includeTableName = false)
		{
			var result = "Circuit_Misc_6";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc7(bool includeTableName = false)
		{
			var result = "Circuit_Misc_7";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc8(bool includeTableName = false)
		{
			var result = "Circuit_Misc_8";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc9(bool includeTableName = false)
		{
			var result = "Circuit_Misc_9";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc10(bool includeTableName = false)
		{
			var result = "Circuit_Misc_10";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		/// <summary>
		/// FnOfficial sits between Misc 10 and Misc 11 in the class. Method order has no effect on
		/// any returned value, so the numbered run simply resumes after it.
		/// </summary>
		public string FnOfficial(bool includeTableName = false)
		{
			var result = "Official";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		/// <summary>
		/// The Circuit_Misc run continues with the identical pattern. Adding a further number means
		/// copying one method and changing both the method name and the literal.
		/// </summary>
		public string FnCircuitMisc11(bool includeTableName = false)
		{
			var result = "Circuit_Misc_11";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc12(bool includeTableName = false)
		{
			var result = "Circuit_Misc_12";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc13(bool includeTableName = false)
		{
			var result = "Circuit_Misc_13";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc14(bool includeTableName = false)
		{
			var result = "Circuit_Misc_14";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc15(bool includeTableName = false)
		{
			var result = "Circuit_Misc_15";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc16(bool includeTableName = false)
		{
			var result = "Circuit_Misc_16";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc17(bool includeTableName = false)
		{
			var result = "Circuit_Misc_17";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc18(bool includeTableName = false)
		{
			var result = "Circuit_Misc_18";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc19(bool includeTableName = false)
		{
			var result = "Circuit_Misc_19";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc20(bool includeTableName = false)
		{
			var result = "Circuit_Misc_20";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		/// <summary>
		/// Returns "Notes", a plain single-word column, and is placed between Misc 20 and Misc 21
		/// in the class.
		/// </summary>
		public string FnNotes(bool includeTableName = false)
		{
			var result = "Notes";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		/// <summary>
		/// The numbering resumes at 21 after FnNotes and runs unbroken through 40 below.
		/// </summary>
		public string FnCircuitMisc21(bool includeTableName = false)
		{
			var result = "Circuit_Misc_21";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc22(bool includeTableName = false)
		{
			var result = "Circuit_Misc_22";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc23(bool includeTableName = false)
		{
			var result = "Circuit_Misc_23";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc24(bool includeTableName = false)
		{
			var result = "Circuit_Misc_24";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc25(bool includeTableName = false)
		{
			var result = "Circuit_Misc_25";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc26(bool includeTableName = false)
		{
			var result = "Circuit_Misc_26";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc27(bool includeTableName = false)
		{
			var result = "Circuit_Misc_27";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc28(bool includeTableName = false)
		{
			var result = "Circuit_Misc_28";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc29(bool includeTableName = false)
		{
			var result = "Circuit_Misc_29";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc30(bool includeTableName = false)
		{
			var result = "Circuit_Misc_30";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc31(bool includeTableName = false)
		{
			var result = "Circuit_Misc_31";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc32(bool includeTableName = false)
		{
			var result = "Circuit_Misc_32";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc33(bool includeTableName = false)
		{
			var result = "Circuit_Misc_33";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc34(bool includeTableName = false)
		{
			var result = "Circuit_Misc_34";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc35(bool includeTableName = false)
		{
			var result = "Circuit_Misc_35";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc36(bool includeTableName = false)
		{
			var result = "Circuit_Misc_36";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc37(bool includeTableName = false)
		{
			var result = "Circuit_Misc_37";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc38(bool includeTableName = false)
		{
			var result = "Circuit_Misc_38";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnCircuitMisc39(bool includeTableName = false)
		{
			var result = "Circuit_Misc_39";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		/// <summary>
		/// Circuit_Misc_40 is the highest numbered circuit column returned by this class. Asking
		/// for a higher number needs a new method, since there is no method that takes the number
		/// as an argument.
		/// </summary>
		public string FnCircuitMisc40(bool includeTableName = false)
		{
			var result = "Circuit_Misc_40";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		/// <summary>
		/// Returns "CircuitGUID", another joined, upper-case-suffix key name. It is distinct from
		/// the plain "GUID" column returned by FnGUID.
		/// </summary>
		public string FnCircuitGUID(bool includeTableName = false)
		{
			var result = "CircuitGUID";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		/// <summary>
		/// FnSegmentNumber begins the "Segment_" columns, which use the same optional
		/// "CircuitConnectivity." qualification as every other Fn method here.
		/// </summary>
		public string FnSegmentNumber(bool includeTableName = false)
		{
			var result = "Segment_Number";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		/// <summary>
		/// Returns "Local_Circuit_ID", whose "ID" suffix is spelled differently from the "GUID" and
		/// "Guid" columns above.
		/// </summary>
		public string FnLocalCircuitID(bool includeTableName = false)
		{
			var result = "Local_Circuit_ID";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnSegmentDescription(bool includeTableName = false)
		{
			var result = "Segment_Description";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		/// <summary>
		/// FnSegmentMiscellaneous1 to FnSegmentMiscellaneous5 spell the word out as
		/// "Segment_Miscellaneous_n", unlike the abbreviated "Misc" of the circuit and connectivity
		/// families. For example, FnSegmentMiscellaneous3() returns "Segment_Miscellaneous_3".
		/// </summary>
		public string FnSegmentMiscellaneous1(bool includeTableName = false)
		{
			var result = "Segment_Miscellaneous_1";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnSegmentMiscellaneous2(bool includeTableName = false)
		{
			var result = "Segment_Miscellaneous_2";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnSegmentMiscellaneous3(bool includeTableName = false)
		{
			var result = "Segment_Miscellaneous_3";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnSegmentMiscellaneous4(bool includeTableName = false)
		{
			var result = "Segment_Miscellaneous_4";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		public string FnSegmentMiscellaneous5(bool includeTableName = false)
		{
			var result = "Segment_Miscellaneous_5";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

		/// <summary>
		/// Returns "DB_Gain", the last column name supplied by the class. FnDBGain(true) gives
		/// "CircuitConnectivity.DB_Gain" by the same prefix rule as every other method.
		/// </summary>
		public string FnDBGain(bool includeTableName = false)
		{
			var result = "DB_Gain";
			if (includeTableName)
				result = "CircuitConnectivity." + result;
			return result;
		}

	}
}
