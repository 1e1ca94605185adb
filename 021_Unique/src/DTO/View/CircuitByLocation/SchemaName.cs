#pragma warning disable

namespace Unique.DTO.View.CircuitByLocation
{
	/// <summary>
	/// Nothing is checked or escaped here: the returned text is exactly the literal in each method,
	/// with the optional prefix, and keeps its underscores and mixed case as written. Any quoting
	/// is left to whoever uses the text.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the bare view name with no schema or database qualifier in front. The column
		/// methods do not call it, so their prefix is a separate copy of the same text. Renaming
		/// the view means editing every column method as well as this literal.
		/// </summary>
		public string TableOrViewName()
		{
			return "CircuitByLocation";
		}

		/// <summary>
		/// With the default argument, FnGUID() gives "GUID", and FnGUID(true) gives
		/// "CircuitByLocation.GUID". The qualified form tells the two apart in text that joins this
		/// view to another source with a column of the same name.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var result =  "GUID";

			// The view name and the column are joined by one dot, with no quoting around either
			// part. A false argument leaves the name untouched, and there is no null or empty case
			// because the argument is a bool with a default.
			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		/// <summary>
		/// Returns "Circuit_Type", which is a different name from the "CircuitTypeGUID" returned by
		/// FnCircuitTypeGUID. Neither method derives its text from the other.
		/// </summary>
		public string FnCircuitType(bool includeTableName = false)
		{
			var result =  "Circuit_Type";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnSite(bool includeTableName = false)
		{
			var result =  "Site";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		/// <summary>
		/// The method name drops the underscores that the column text keeps, so "Organization_Name"
		/// is reached through FnOrganizationName. The mapping from method to literal has to be read
		/// from each body, not inferred from the method name.
		/// </summary>
		public string FnOrganizationName(bool includeTableName = false)
		{
			var result =  "Organization_Name";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnBuildingName(bool includeTableName = false)
		{
			var result =  "Building_Name";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		/// <summary>
		/// Kept apart from FnBuildingName: "Directory_Building_Name" and "Building_Name" are two
		/// distinct column names, and picking the wrong method yields a different column without
		/// any error here.
		/// </summary>
		public string FnDirectoryBuildingName(bool includeTableName = false)
		{
			var result =  "Directory_Building_Name";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnFloor(bool includeTableName = false)
		{
			var result =  "Floor";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnRoom(bool includeTableName = false)
		{
			var result =  "Room";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnJack(bool includeTableName = false)
		{
			var result =  "Jack";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		/// <summary>
		/// The three connectivity methods differ only in the trailing digit of their literal, 1 to
		/// 3. No method takes a number, so a fourth column would need a new method with its own
		/// literal.
		/// </summary>
		public string FnConnectivityMisc1(bool includeTableName = false)
		{
			var result =  "Connectivity_Misc_1";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnConnectivityMisc2(bool includeTableName = false)
		{
			var result =  "Connectivity_Misc_2";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnConnectivityMisc3(bool includeTableName = false)
		{
			var result =  "Connectivity_Misc_3";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitName(bool includeTableName = false)
		{
			var result =  "Circuit_Name";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		/// <summary>
		/// The GUID-suffixed names from here through FnTCOGuid have no underscore between their
		/// words, unlike most other columns of the view. They therefore cannot be produced by
		/// putting underscores between the words of the method name.
		/// </summary>
		public string FnCircuitTypeGUID(bool includeTableName = false)
		{
			var result =  "CircuitTypeGUID";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnSiteGUID(bool includeTableName = false)
		{
			var result =  "SiteGUID";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnOrganizationGUID(bool includeTableName = false)
		{
			var result =  "OrganizationGUID";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnSubscriberGUID(bool includeTableName = false)
		{
			var result =  "SubscriberGUID";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		/// <summary>
		/// The literal keeps the casing "TCOGuid" exactly, with lowercase letters after the G, and
		/// the qualified form becomes "CircuitByLocation.TCOGuid".
		/// </summary>
		public string FnTCOGuid(bool includeTableName = false)
		{
			var result =  "TCOGuid";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitDescription(bool includeTableName = false)
		{
			var result =  "Circuit_Description";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnDefaultNeededPaths(bool includeTableName = false)
		{
			var result =  "Default_Needed_Paths";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnTroubleRestorationPriority(bool includeTableName = false)
		{
			var result =  "Trouble_Restoration_Priority";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnBandwidth(bool includeTableName = false)
		{
			var result =  "Bandwidth";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		/// <summary>
		/// Start of the numbered circuit columns, Circuit_Misc_1 through Circuit_Misc_40, with one
		/// method per number. The methods are not in unbroken numeric order, because FnOfficial and
		/// FnNotes sit inside the run; method order in a class has no effect on behavior.
		/// </summary>
		public string FnCircuitMisc1(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_1";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc2(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_2";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc3(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_3";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc4(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_4";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc5(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_5";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc6(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_6";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc7(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_7";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc8(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_8";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc9(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_9";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc10(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_10";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		/// <summary>
		/// Placed between the tenth and eleventh numbered methods, but the returned "Official" is
		/// unrelated to the numbering. For example, FnOfficial(true) gives
		/// "CircuitByLocation.Official".
		/// </summary>
		public string FnOfficial(bool includeTableName = false)
		{
			var result =  "Official";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc11(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_11";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc12(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_12";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc13(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_13";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc14(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_14";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc15(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_15";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc16(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_16";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc17(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_17";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc18(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_18";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc19(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_19";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc20(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_20";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		/// <summary>
		/// Returns "Notes". Like FnOfficial after the tenth, it sits inside the numbered run, here
		/// between the twentieth and twenty-first methods.
		/// </summary>
		public string FnNotes(bool includeTableName = false)
		{
			var result =  "Notes";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc21(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_21";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc22(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_22";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc23(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_23";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc24(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_24";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc25(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_25";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc26(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_26";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc27(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_27";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc28(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_28";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc29(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_29";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc30(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_30";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc31(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_31";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc32(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_32";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc33(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_33";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc34(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_34";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc35(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_35";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc36(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_36";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc37(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_37";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc38(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_38";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnCircuitMisc39(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_39";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		/// <summary>
		/// Last of the numbered circuit series. FnCircuitMisc40(true) returns
		/// "CircuitByLocation.Circuit_Misc_40"; two-digit numbers are written plainly, with no zero
		/// padding on the single-digit ones.
		/// </summary>
		public string FnCircuitMisc40(bool includeTableName = false)
		{
			var result =  "Circuit_Misc_40";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		/// <summary>
		/// "CircuitGUID" is a different name from the "GUID" returned by FnGUID, and both columns
		/// are named in this view. A caller matching on an identifier must choose the method by the
		/// literal it needs.
		/// </summary>
		public string FnCircuitGUID(bool includeTableName = false)
		{
			var result =  "CircuitGUID";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		/// <summary>
		/// The segment columns start here. "Segment_Number" and the segment methods after it follow
		/// the same optional-prefix rule as the circuit columns.
		/// </summary>
		public string FnSegmentNumber(bool includeTableName = false)
		{
			var result =  "Segment_Number";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnLocalCircuitID(bool includeTableName = false)
		{
			var result =  "Local_Circuit_ID";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnSegmentDescription(bool includeTableName = false)
		{
			var result =  "Segment_Description";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		/// <summary>
		/// The segment series spells "Miscellaneous" in full in its literals, for example
		/// "Segment_Miscellaneous_1", unlike the "Misc" in the circuit and connectivity series. It
		/// runs only from 1 to 5.
		/// </summary>
		public string FnSegmentMiscellaneous1(bool includeTableName = false)
		{
			var result =  "Segment_Miscellaneous_1";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnSegmentMiscellaneous2(bool includeTableName = false)
		{
			var result =  "Segment_Miscellaneous_2";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnSegmentMiscellaneous3(bool includeTableName = false)
		{
			var result =  "Segment_Miscellaneous_3";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnSegmentMiscellaneous4(bool includeTableName = false)
		{
			var result =  "Segment_Miscellaneous_4";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		public string FnSegmentMiscellaneous5(bool includeTableName = false)
		{
			var result =  "Segment_Miscellaneous_5";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}

		/// <summary>
		/// Last column method in the class: it returns "DB_Gain", or "CircuitByLocation.DB_Gain"
		/// when the qualified form is asked for.
		/// </summary>
		public string FnDBGain(bool includeTableName = false)
		{
			var result =  "DB_Gain";

			if (includeTableName)
				result = "CircuitByLocation." + result;

			return result;
		}
	}
}
