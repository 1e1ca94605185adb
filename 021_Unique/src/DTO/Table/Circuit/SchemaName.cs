/*
 * Supplies the SQL names for the Circuit table: the table name, plus one method per column that
 * returns the column name either bare or qualified with the table prefix. Every column method
 * follows the same two-step pattern, holding the column name in a local and prepending "Circuit."
 * only when the caller asks for it. Query names this class as the schema type argument of
 * InstanceTableQuery. Each method is named Fn plus the property name compared in Compare, which
 * keeps the mapping from property to column easy to follow.
 */
using Unique.CoreBase.DTO.Reflection;

namespace Unique.DTO.Table.Circuit
{
    /// <summary>
    /// It holds no fields, so any instance returns the same strings; the methods are instance
    /// methods rather than static ones.
    /// </summary>
    public class SchemaName
    {

        /// <summary>
        /// Returns the bare table name. The column methods carry their own copy of the "Circuit."
        /// prefix, so renaming the table means editing that prefix in every method as well.
        /// </summary>
        public string TableOrViewName() { return "Circuit"; }

    	/// <summary>
    	/// With the default false, FnGUID() returns "GUID", while FnGUID(true) returns
    	/// "Circuit.GUID". The qualified form matters in joins where another table, such as
    	/// BulkImportWorkOrder, also has a GUID column and an unqualified name would be ambiguous.
    	/// </summary>
    	public string FnGUID(bool includeTableName=false)
		{
			// The local holds the database column name, not the property name; here the two happen
			// to be equal.
			string fieldName = "GUID";
			// The prefix carries its own dot, so the qualified result is table, dot and column
			// with no spaces or quoting.
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		/// <summary>
		/// Column names use underscores where the property has none: FnCircuitName() gives
		/// "Circuit_Name" and FnCircuitName(true) gives "Circuit.Circuit_Name".
		/// </summary>
		public string FnCircuitName(bool includeTableName=false)
		{
			string fieldName = "Circuit_Name";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		/// <summary>
		/// Reference columns such as this one keep the property spelling, so
		/// FnCircuitTypeGUID(true) returns "Circuit.CircuitTypeGUID".
		/// </summary>
		public string FnCircuitTypeGUID(bool includeTableName=false)
		{
			string fieldName = "CircuitTypeGUID";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnSiteGUID(bool includeTableName=false)
		{
			string fieldName = "SiteGUID";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnOrganizationGUID(bool includeTableName=false)
		{
			string fieldName = "OrganizationGUID";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnSubscriberGUID(bool includeTableName=false)
		{
			string fieldName = "SubscriberGUID";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		/// <summary>
		/// TCOGuid keeps its mixed-case spelling in the column name as well.
		/// </summary>
		public string FnTCOGuid(bool includeTableName=false)
		{
			string fieldName = "TCOGuid";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitDescription(bool includeTableName=false)
		{
			string fieldName = "Circuit_Description";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		/// <summary>
		/// Returns "Default_Needed_Paths", or "Circuit.Default_Needed_Paths" when qualified.
		/// </summary>
		public string FnDefaultNeededPaths(bool includeTableName=false)
		{
			string fieldName = "Default_Needed_Paths";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		/// <summary>
		/// Multi-word names become underscore-separated columns, so
		/// FnTroubleRestorationPriority(true) yields "Circuit.Trouble_Restoration_Priority".
		/// </summary>
		public string FnTroubleRestorationPriority(bool includeTableName=false)
		{
			string fieldName = "Trouble_Restoration_Priority";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnBandwidth(bool includeTableName=false)
		{
			string fieldName = "Bandwidth";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		/// <summary>
		/// The forty misc columns run from Circuit_Misc_1 to Circuit_Misc_40, and the number in
		/// each method name equals the number in its column, so FnCircuitMisc7(true) returns
		/// "Circuit.Circuit_Misc_7".
		/// </summary>
		public string FnCircuitMisc1(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_1";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc2(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_2";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc3(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_3";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc4(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_4";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc5(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_5";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc6(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_6";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc7(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_7";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc8(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_8";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc9(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_9";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc10(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_10";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		/// <summary>
		/// Official is placed between misc columns 10 and 11, the same position it has in
		/// Compare.IsMatch.
		/// </summary>
		public string FnOfficial(bool includeTableName=false)
		{
			string fieldName = "Official";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc11(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_11";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc12(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_12";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc13(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_13";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc14(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_14";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc15(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_15";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc16(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_16";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc17(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_17";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc18(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_18";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc19(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_19";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc20(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_20";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		/// <summary>
		/// Notes likewise sits between misc columns 20 and 21 and, like every column here, is
		/// returned without the table prefix unless requested.
		/// </summary>
		public string FnNotes(bool includeTableName=false)
		{
			string fieldName = "Notes";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		/// <summary>
		/// Misc columns 21 through 40 continue the same numbering after Notes.
		/// </summary>
		public string FnCircuitMisc21(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_21";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc22(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_22";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc23(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_23";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc24(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_24";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc25(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_25";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc26(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_26";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc27(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_27";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc28(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_28";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc29(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_29";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc30(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_30";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc31(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_31";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc32(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_32";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc33(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_33";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc34(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_34";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc35(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_35";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc36(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_36";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc37(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_37";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc38(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_38";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		public string FnCircuitMisc39(bool includeTableName=false)
		{
			string fieldName = "Circuit_Misc_39";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
		/// <summary>
		/// This is the last column method; a new Circuit column needs a method added here and, if
		/// it should count in comparisons, a matching check in Compare.IsMatch.
		/// </summary>
		public string FnCircuitMisc40(bool includeTableName=false)
		{
			// Returns "Circuit_Misc_40", or "Circuit.Circuit_Misc_40" when includeTableName is
			// true.
			string fieldName = "Circuit_Misc_40";
			return (includeTableName ? "Circuit." : "") + fieldName;
		}
		
    }
}
