using System;
namespace Unique.DTO.View.BilledAssnItemLastRunDate {
	using Utilities.DTO.Reflection;
	using Lib.NPoco;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.CoreBase.DTO;
	using static Utilities.Serialize;
	
	/// <summary>
	/// Column names for the last-run-date view as compile-time constants, taken in at build by
	/// other assemblies.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "BilledAssignmentItemLastRunDate";
		public const string FdGUID = "GUID";
		public const string FdLastRunDate = "Last_Run_Date";
	}
	public class SchemaName {
		public string TableOrViewName() { return "BilledAssignmentItemLastRunDate"; }
		public string FnGUID(bool includeTableName = false) { string name = "GUID"; if (includeTableName) { name = "BilledAssignmentItemLastRunDate."+name; } return name; }
		/// <summary>
		/// FnLastRunDate(true) returns "BilledAssignmentItemLastRunDate.Last_Run_Date".
		/// </summary>
		public string FnLastRunDate(bool includeTableName = false) { string name = "Last_Run_Date"; if (includeTableName) { name = "BilledAssignmentItemLastRunDate."+name; } return name; }
	}

	/// <summary>DTO file for table 'BilledAssnItemLastRunDate' - Represents a row in database.</summary>
	[Serializable]
	[TableOrViewAttribute("BilledAssignmentItemLastRunDate")]
	[TableName("BilledAssignmentItemLastRunDate")]
	[ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField {

        // Primary columns as defined in ViewMeta
		[Unique.Utilities.DTO.Reflection.Column("GUID")] [Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

        /// <summary>
        /// Nullable, so a row may carry no date. Lifted comparisons with null are false both ways,
        /// e.g. LastRunDate &lt; DateTime.Now is false when it is null, so check HasValue first.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Last_Run_Date")] [Unique.Lib.NPoco.Column("Last_Run_Date")]
		public DateTime? LastRunDate { get; set; }


		/// <summary>
		/// Produce a copy of the instance.  Copies top level value types (if there were any, then does
		///  a MemberwiseClone of this instance.  Note that copied references to value types
		///  are still referring to the same instance.
		/// </summary>
		/// <returns>DTOBasic</returns>
		public DTOBasic Copy() {
			// Shallow copy. Guid and DateTime? are value types, so the copy is independent.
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
