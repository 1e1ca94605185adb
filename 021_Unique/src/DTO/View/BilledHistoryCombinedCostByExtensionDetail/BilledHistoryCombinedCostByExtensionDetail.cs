/*
 * Maps rows of the BilledHistoryCombinedCostByExtensionDetail view onto DTOBasic, and gives
 * callers column names in two forms: SchemaDef as constants and SchemaName as methods that can
 * qualify a name with the view name. Each DTOBasic property carries two Column attributes, one for
 * the project's reflection layer and one for NPoco, and the two strings must match or the mappers
 * disagree. Because the class is marked ExplicitColumns, NPoco maps only the attributed
 * properties. Query binds the shared CommonQuery to DTOBasic and adds nothing. Unlike several
 * sibling views, DTOBasic implements IDTOBase only, not GUIDField, and has no GUID property.
 */
using System;
namespace Unique.DTO.View.BilledHistoryCombinedCostByExtensionDetail {
	using Utilities.DTO.Reflection;
	using Lib.NPoco;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.CoreBase.DTO;
	using static Utilities.Serialize;
	
	/// <summary>
	/// Each constant here equals what the matching SchemaName method returns when includeTableName
	/// is false. Changing a column name means editing both classes and both attributes on the
	/// property.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "BilledHistoryCombinedCostByExtensionDetail";
		public const string FdBilledHistoryGUID = "BilledHistoryGUID";
		/// <summary>
		/// The lowercase "or" in ItemNumberorName follows the column spelling
		/// "Item_Number_or_Name". Keep it when adding references, or the names will not line up
		/// with the view.
		/// </summary>
		public const string FdItemNumberorName = "Item_Number_or_Name";
		public const string FdOrganization = "Organization";
		public const string FdOneTimeCharge = "One_Time_Charge";
		public const string FdRecurringCharge = "Recurring_Charge";
		public const string FdCallCharge = "Call_Charge";
		/// <summary>
		/// The three mission-funded columns mirror the one-time, recurring and call charge columns
		/// one for one.
		/// </summary>
		public const string FdMissionFundedOneTimeCharge = "Mission_Funded_One_Time_Charge";
		public const string FdMissionFundedRecurringCharge = "Mission_Funded_Recurring_Charge";
		public const string FdMissionFundedCallCharge = "Mission_Funded_Call_Charge";
	}
	/// <summary>
	/// These are instance methods, so a SchemaName object is needed to call them. Each returns the
	/// bare column name, or, when includeTableName is true, prefixes the view name and a dot. For
	/// example, FnCallCharge(true) returns
	/// "BilledHistoryCombinedCostByExtensionDetail.Call_Charge", which can be used to tell the
	/// column apart in a join.
	/// </summary>
	public class SchemaName {
		public string TableOrViewName() { return "BilledHistoryCombinedCostByExtensionDetail"; }
		public string FnBilledHistoryGUID(bool includeTableName = false) { string name = "BilledHistoryGUID"; if (includeTableName) { name = "BilledHistoryCombinedCostByExtensionDetail."+name; } return name; }
		public string FnItemNumberorName(bool includeTableName = false) { string name = "Item_Number_or_Name"; if (includeTableName) { name = "BilledHistoryCombinedCostByExtensionDetail."+name; } return name; }
		public string FnOrganization(bool includeTableName = false) { string name = "Organization"; if (includeTableName) { name = "BilledHistoryCombinedCostByExtensionDetail."+name; } return name; }
		public string FnOneTimeCharge(bool includeTableName = false) { string name = "One_Time_Charge"; if (includeTableName) { name = "BilledHistoryCombinedCostByExtensionDetail."+name; } return name; }
		public string FnRecurringCharge(bool includeTableName = false) { string name = "Recurring_Charge"; if (includeTableName) { name = "BilledHistoryCombinedCostByExtensionDetail."+name; } return name; }
		public string FnCallCharge(bool includeTableName = false) { string name = "Call_Charge"; if (includeTableName) { name = "BilledHistoryCombinedCostByExtensionDetail."+name; } return name; }
		public string FnMissionFundedOneTimeCharge(bool includeTableName = false) { string name = "Mission_Funded_One_Time_Charge"; if (includeTableName) { name = "BilledHistoryCombinedCostByExtensionDetail."+name; } return name; }
		public string FnMissionFundedRecurringCharge(bool includeTableName = false) { string name = "Mission_Funded_Recurring_Charge"; if (includeTableName) { name = "BilledHistoryCombinedCostByExtensionDetail."+name; } return name; }
		public string FnMissionFundedCallCharge(bool includeTableName = false) { string name = "Mission_Funded_Call_Charge"; if (includeTableName) { name = "BilledHistoryCombinedCostByExtensionDetail."+name; } return name; }
	}

	/// <summary>DTO file for table 'BilledHistoryCombinedCostByExtensionDetail' - Represents a row in database.</summary>
	[Serializable]
	[TableOrViewAttribute("BilledHistoryCombinedCostByExtensionDetail")]
	[TableName("BilledHistoryCombinedCostByExtensionDetail")]
	[ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase {

        // Primary columns as defined in ViewMeta
        [Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")] [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
		public Guid BilledHistoryGUID { get; set; }

        /// <summary>
        /// Held as a string, so a database NULL arrives as null and callers that format or compare
        /// it must allow for that.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")] [Unique.Lib.NPoco.Column("Item_Number_or_Name")]
		public string ItemNumberorName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Organization")] [Unique.Lib.NPoco.Column("Organization")]
		public string Organization { get; set; }

        /// <summary>
        /// All six charge properties are decimal?, so a NULL charge stays null instead of becoming
        /// 0. Code that adds them must choose how to treat null, for example with
        /// GetValueOrDefault.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("One_Time_Charge")] [Unique.Lib.NPoco.Column("One_Time_Charge")]
		public decimal? OneTimeCharge { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Recurring_Charge")] [Unique.Lib.NPoco.Column("Recurring_Charge")]
		public decimal? RecurringCharge { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Call_Charge")] [Unique.Lib.NPoco.Column("Call_Charge")]
		public decimal? CallCharge { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Mission_Funded_One_Time_Charge")] [Unique.Lib.NPoco.Column("Mission_Funded_One_Time_Charge")]
		public decimal? MissionFundedOneTimeCharge { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Mission_Funded_Recurring_Charge")] [Unique.Lib.NPoco.Column("Mission_Funded_Recurring_Charge")]
		public decimal? MissionFundedRecurringCharge { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Mission_Funded_Call_Charge")] [Unique.Lib.NPoco.Column("Mission_Funded_Call_Charge")]
		public decimal? MissionFundedCallCharge { get; set; }


		/// <summary>
		/// Produce a copy of the instance.  Copies top level value types (if there were any, then does
		///  a MemberwiseClone of this instance.  Note that copied references to value types
		///  are still referring to the same instance.
		/// </summary>
		/// <returns>DTOBasic</returns>
		public DTOBasic Copy() {
			// The clone is shallow, but every field here is a Guid, a nullable decimal or an
			// immutable string. Changing a property on the copy therefore never changes the source
			// object.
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
