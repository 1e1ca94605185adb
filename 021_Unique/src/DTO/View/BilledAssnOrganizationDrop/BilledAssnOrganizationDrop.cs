using System;
namespace Unique.DTO.View.BilledAssnOrganizationDrop {
	using Utilities.DTO.Reflection;
	using Lib.NPoco;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.CoreBase.DTO;
	using static Utilities.Serialize;
	
	/// <summary>
	/// Column names for the organization drop-down view, as compile-time constants. Other
	/// assemblies take the values in at build, so renames need them rebuilt.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "BilledAssnOrganizationDrop";
		public const string FdGUID = "GUID";
		public const string FdOrganization = "Organization";
		public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
	}
	/// <summary>
	/// FnOrganization(true) returns "BilledAssnOrganizationDrop.Organization" and false returns
	/// "Organization". Each method must match its SchemaDef constant.
	/// </summary>
	public class SchemaName {
		public string TableOrViewName() { return "BilledAssnOrganizationDrop"; }
		public string FnGUID(bool includeTableName = false) { string name = "GUID"; if (includeTableName) { name = "BilledAssnOrganizationDrop."+name; } return name; }
		public string FnOrganization(bool includeTableName = false) { string name = "Organization"; if (includeTableName) { name = "BilledAssnOrganizationDrop."+name; } return name; }
		public string FnBilledAssignmentGUID(bool includeTableName = false) { string name = "BilledAssignmentGUID"; if (includeTableName) { name = "BilledAssnOrganizationDrop."+name; } return name; }
	}

	/// <summary>DTO file for table 'BilledAssnOrganizationDrop' - Represents a row in database.</summary>
	[Serializable]
	[TableOrViewAttribute("BilledAssnOrganizationDrop")]
	[TableName("BilledAssnOrganizationDrop")]
	[ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField {

        // Primary columns as defined in ViewMeta
		[Unique.Utilities.DTO.Reflection.Column("GUID")] [Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Organization")] [Unique.Lib.NPoco.Column("Organization")]
		public string Organization { get; set; }

        /// <summary>
        /// GUID and BilledAssignmentGUID are both non-nullable Guids.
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
			// Shallow copy. With only value types and immutable strings, the copy shares no
			// mutable state with the original.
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
