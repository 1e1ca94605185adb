/*
 * Maps rows of the BilledHistoryCombinedCostByExtensionSummary view onto DTOBasic. SchemaDef
 * exposes the view and column names as constants, and the SchemaName methods return the same
 * names, optionally qualified with the view name. Every property carries matching reflection and
 * NPoco Column attributes, and ExplicitColumns limits NPoco mapping to those attributed
 * properties. Query ties CommonQuery to this DTOBasic without any change. The key and text columns
 * match the detail view, but every charge column here is named with a Total_ prefix and a plural
 * noun. DTOBasic implements IDTOBase only, with no GUID property.
 */
using System;
namespace Unique.DTO.View.BilledHistoryCombinedCostByExtensionSummary {
	using Utilities.DTO.Reflection;
	using Lib.NPoco;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.CoreBase.DTO;
	using static Utilities.Serialize;
	
	/// <summary>
	/// Every Fd constant must stay equal to the string used in the Column attributes and in the
	/// matching SchemaName method. The compiler does not check these against each other.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "BilledHistoryCombinedCostByExtensionSummary";
		public const string FdBilledHistoryGUID = "BilledHistoryGUID";
		public const string FdItemNumberorName = "Item_Number_or_Name";
		public const string FdOrganization = "Organization";
		/// <summary>
		/// Charge names here are plural with a Total_ prefix, so "Total_One_Time_Charges" differs
		/// from the detail view's "One_Time_Charge". Constants from one view cannot be reused for
		/// the other.
		/// </summary>
		public const string FdTotalOneTimeCharges = "Total_One_Time_Charges";
		public const string FdTotalRecurringCharges = "Total_Recurring_Charges";
		public const string FdTotalCallCharges = "Total_Call_Charges";
		/// <summary>
		/// The Mission_Funded totals pair one for one with the three plain totals above.
		/// </summary>
		public const string FdTotalMissionFundedOneTimeCharges = "Total_Mission_Funded_One_Time_Charges";
		public const string FdTotalMissionFundedRecurringCharges = "Total_Mission_Funded_Recurring_Charges";
		public const string FdTotalMissionFundedCallCharges = "Total_Mission_Funded_Call_Charges";
	}
	/// <summary>
	/// Each method builds its result the same way. It starts from the bare column name and, only
	/// when includeTableName is true, prepends "BilledHistoryCombinedCostByExtensionSummary." For
	/// example, FnTotalCallCharges() returns "Total_Call_Charges", and FnTotalCallCharges(true)
	/// returns "BilledHistoryCombinedCostByExtensionSummary.Total_Call_Charges".
	/// </summary>
	public class SchemaName {
		public string TableOrViewName() { return "BilledHistoryCombinedCostByExtensionSummary"; }
		public string FnBilledHistoryGUID(bool includeTableName = false) { string name = "BilledHistoryGUID"; if (includeTableName) { name = "BilledHistoryCombinedCostByExtensionSummary."+name; } return name; }
		/// <summary>
		/// The lowercase "or" follows the column spelling and matches the detail view's method of
		/// the same name.
		/// </summary>
		public string FnItemNumberorName(bool includeTableName = false) { string name = "Item_Number_or_Name"; if (includeTableName) { name = "BilledHistoryCombinedCostByExtensionSummary."+name; } return name; }
		public string FnOrganization(bool includeTableName = false) { string name = "Organization"; if (includeTableName) { name = "BilledHistoryCombinedCostByExtensionSummary."+name; } return name; }
		public string FnTotalOneTimeCharges(bool includeTableName = false) { string name = "Total_One_Time_Charges"; if (includeTableName) { name = "BilledHistoryCombinedCostByExtensionSummary."+name; } return name; }
		public string FnTotalRecurringCharges(bool includeTableName = false) { string name = "Total_Recurring_Charges"; if (includeTableName) { name = "BilledHistoryCombinedCostByExtensionSummary."+name; } return name; }
		public string FnTotalCallCharges(bool includeTableName = false) { string name = "Total_Call_Charges"; if (includeTableName) { name = "BilledHistoryCombinedCostByExtensionSummary."+name; } return name; }
		public string FnTotalMissionFundedOneTimeCharges(bool includeTableName = false) { string name = "Total_Mission_Funded_One_Time_Charges"; if (includeTableName) { name = "BilledHistoryCombinedCostByExtensionSummary."+name; } return name; }
		public string FnTotalMissionFundedRecurringCharges(bool includeTableName = false) { string name = "Total_Mission_Funded_Recurring_Charges"; if (includeTableName) { name = "BilledHistoryCombinedCostByExtensionSummary."+name; } return name; }
		public string FnTotalMissionFundedCallCharges(bool includeTableName = false) { string name = "Total_Mission_Funded_Call_Charges"; if (includeTableName) { name = "BilledHistoryCombinedCostByExtensionSummary."+name; } return name; }
	}

	/// <summary>DTO file for table 'BilledHistoryCombinedCostByExtensionSummary' - Represents a row in database.</summary>
	[Serializable]
	[TableOrViewAttribute("BilledHistoryCombinedCostByExtensionSummary")]
	[TableName("BilledHistoryCombinedCostByExtensionSummary")]
	[ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase {

        // Primary columns as defined in ViewMeta
        [Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")] [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
		public Guid BilledHistoryGUID { get; set; }

        /// <summary>
        /// A nullable string; a NULL item value is passed to callers unchanged as null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")] [Unique.Lib.NPoco.Column("Item_Number_or_Name")]
		public string ItemNumberorName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Organization")] [Unique.Lib.NPoco.Column("Organization")]
		public string Organization { get; set; }

        /// <summary>
        /// The six total properties are decimal?, so a NULL total arrives as null, not 0. Totals
        /// shown or added in code need an explicit default for null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Total_One_Time_Charges")] [Unique.Lib.NPoco.Column("Total_One_Time_Charges")]
		public decimal? TotalOneTimeCharges { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Total_Recurring_Charges")] [Unique.Lib.NPoco.Column("Total_Recurring_Charges")]
		public decimal? TotalRecurringCharges { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Total_Call_Charges")] [Unique.Lib.NPoco.Column("Total_Call_Charges")]
		public decimal? TotalCallCharges { get; set; }

        /// <summary>
        /// The property names drop the underscores of the column, and the Column attributes carry
        /// the exact database name that the mappers match on.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Total_Mission_Funded_One_Time_Charges")] [Unique.Lib.NPoco.Column("Total_Mission_Funded_One_Time_Charges")]
		public decimal? TotalMissionFundedOneTimeCharges { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Total_Mission_Funded_Recurring_Charges")] [Unique.Lib.NPoco.Column("Total_Mission_Funded_Recurring_Charges")]
		public decimal? TotalMissionFundedRecurringCharges { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Total_Mission_Funded_Call_Charges")] [Unique.Lib.NPoco.Column("Total_Mission_Funded_Call_Charges")]
		public decimal? TotalMissionFundedCallCharges { get; set; }


		/// <summary>
		/// Produce a copy of the instance.  Copies top level value types (if there were any, then does
		///  a MemberwiseClone of this instance.  Note that copied references to value types
		///  are still referring to the same instance.
		/// </summary>
		/// <returns>DTOBasic</returns>
		public DTOBasic Copy() {
			// The shallow copy is independent of its source here because every field is a value
			// type or an immutable string. Setting a total on the copy never affects the original.
			return (DTOBasic)MemberwiseClone();
		}
	   
		/// <summary> </summary>
		public DTOBasic() {
		}

	} // End of the DTO class definition

	
	/// <summary>
	/// Standard QueryCommand.CommonQuery implementation - adjust as needed
	/// </summary>
	public class Query: Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic> {
		/// <summary>
		/// Unimplemented constructor - uses default initialization
		/// </summary>
		public Query() : base() {}

	}
}
