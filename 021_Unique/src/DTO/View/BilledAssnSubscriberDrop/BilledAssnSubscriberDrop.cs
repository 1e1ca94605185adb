using System;
namespace Unique.DTO.View.BilledAssnSubscriberDrop {
	using Utilities.DTO.Reflection;
	using Lib.NPoco;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.CoreBase.DTO;
	using static Utilities.Serialize;
	
	/// <summary>
	/// Column names for the subscriber drop-down view, as compile-time constants that other
	/// assemblies take in at build.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "BilledAssnSubscriberDrop";
		public const string FdGUID = "GUID";
		public const string FdFullName = "Full_Name";
		public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
	}
	/// <summary>
	/// FnFullName(true) returns "BilledAssnSubscriberDrop.Full_Name" and false returns "Full_Name".
	/// Keep each method in step with SchemaDef.
	/// </summary>
	public class SchemaName {
		public string TableOrViewName() { return "BilledAssnSubscriberDrop"; }
		public string FnGUID(bool includeTableName = false) { string name = "GUID"; if (includeTableName) { name = "BilledAssnSubscriberDrop."+name; } return name; }
		public string FnFullName(bool includeTableName = false) { string name = "Full_Name"; if (includeTableName) { name = "BilledAssnSubscriberDrop."+name; } return name; }
		public string FnBilledAssignmentGUID(bool includeTableName = false) { string name = "BilledAssignmentGUID"; if (includeTableName) { name = "BilledAssnSubscriberDrop."+name; } return name; }
	}

	/// <summary>DTO file for table 'BilledAssnSubscriberDrop' - Represents a row in database.</summary>
	[Serializable]
	[TableOrViewAttribute("BilledAssnSubscriberDrop")]
	[TableName("BilledAssnSubscriberDrop")]
	[ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField {

        // Primary columns as defined in ViewMeta
		[Unique.Utilities.DTO.Reflection.Column("GUID")] [Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Full_Name")] [Unique.Lib.NPoco.Column("Full_Name")]
		public string FullName { get; set; }

        /// <summary>
        /// Both keys are non-nullable Guids, unlike the optional values in other views of this set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BilledAssignmentGUID")] [Unique.Lib.NPoco.Column("BilledAssignmentGUID")]
		public Guid BilledAssignmentGUID { get; set; }


		/// <summary>
		/// Produce a copy of the instance.  Copies top level value types (if there were any, then does
		///  a MemberwiseClone of this instance.  Note that copied references to value types
		///  are still referring to the same instance.
		/// </summary>
		/// <returns>DTOBasic</returns>
		public DTOBasic Copy() {
			// Shallow copy. All properties are value types or immutable strings, so the copy
			// stands alone.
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
