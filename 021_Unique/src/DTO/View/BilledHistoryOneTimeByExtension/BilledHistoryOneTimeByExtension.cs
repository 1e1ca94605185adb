using System;
namespace Unique.DTO.View.BilledHistoryOneTimeByExtension {
	using Utilities.DTO.Reflection;
	using Lib.NPoco;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.CoreBase.DTO;
	using static Utilities.Serialize;
	
	/// <summary>
	/// Column names as compile-time constants, usable in attribute arguments and switch cases.
	/// Other assemblies bake the values in at build, so a renamed column needs them rebuilt too.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "BilledHistoryOneTimeByExtension";
		public const string FdGUID = "GUID";
		public const string FdBilledHistoryGUID = "BilledHistoryGUID";
		public const string FdItemNumberorName = "Item_Number_or_Name";
		public const string FdOrganizationName = "Organization_Name";
		public const string FdOneTimeCharge = "One_Time_Charge";
		public const string FdMissionFundedOneTimeCharge = "Mission_Funded_One_Time_Charge";
	}
	/// <summary>
	/// The same names as instance methods. Each must match its SchemaDef constant and the [Column]
	/// name on the DTO.
	/// </summary>
	public class SchemaName {
		public string TableOrViewName() { return "BilledHistoryOneTimeByExtension"; }
		/// <summary>
		/// With includeTableName true the view name is prefixed, e.g. FnGUID(true) returns
		/// "BilledHistoryOneTimeByExtension.GUID". This is needed when another table in the query
		/// has a column of the same name.
		/// </summary>
		public string FnGUID(bool includeTableName = false) { string name = "GUID"; if (includeTableName) { name = "BilledHistoryOneTimeByExtension."+name; } return name; }
		public string FnBilledHistoryGUID(bool includeTableName = false) { string name = "BilledHistoryGUID"; if (includeTableName) { name = "BilledHistoryOneTimeByExtension."+name; } return name; }
		public string FnItemNumberorName(bool includeTableName = false) { string name = "Item_Number_or_Name"; if (includeTableName) { name = "BilledHistoryOneTimeByExtension."+name; } return name; }
		public string FnOrganizationName(bool includeTableName = false) { string name = "Organization_Name"; if (includeTableName) { name = "BilledHistoryOneTimeByExtension."+name; } return name; }
		public string FnOneTimeCharge(bool includeTableName = false) { string name = "One_Time_Charge"; if (includeTableName) { name = "BilledHistoryOneTimeByExtension."+name; } return name; }
		public string FnMissionFundedOneTimeCharge(bool includeTableName = false) { string name = "Mission_Funded_One_Time_Charge"; if (includeTableName) { name = "BilledHistoryOneTimeByExtension."+name; } return name; }
	}

	/// <summary>DTO file for table 'BilledHistoryOneTimeByExtension' - Represents a row in database.</summary>
	[Serializable]
	[TableOrViewAttribute("BilledHistoryOneTimeByExtension")]
	[TableName("BilledHistoryOneTimeByExtension")]
	[ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField {

        // Primary columns as defined in ViewMeta
		[Unique.Utilities.DTO.Reflection.Column("GUID")] [Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")] [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
		public Guid BilledHistoryGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")] [Unique.Lib.NPoco.Column("Item_Number_or_Name")]
		public string ItemNumberorName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Organization_Name")] [Unique.Lib.NPoco.Column("Organization_Name")]
		public string OrganizationName { get; set; }

        /// <summary>
        /// Both charges here are non-nullable decimals, unlike the nullable charges in the
        /// combined-cost views.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("One_Time_Charge")] [Unique.Lib.NPoco.Column("One_Time_Charge")]
		public decimal OneTimeCharge { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Mission_Funded_One_Time_Charge")] [Unique.Lib.NPoco.Column("Mission_Funded_One_Time_Charge")]
		public decimal MissionFundedOneTimeCharge { get; set; }


		/// <summary>
		/// Produce a copy of the instance.  Copies top level value types (if there were any, then does
		///  a MemberwiseClone of this instance.  Note that copied references to value types
		///  are still referring to the same instance.
		/// </summary>
		/// <returns>DTOBasic</returns>
		public DTOBasic Copy() {
			// Shallow copy. All properties are value types or immutable strings, so the copy is
			// independent of the original.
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
