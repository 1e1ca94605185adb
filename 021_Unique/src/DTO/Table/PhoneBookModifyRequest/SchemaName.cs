/*
 * Returns PhoneBookModifyRequest's table and column names through instance methods, so this type
 * can be the SchemaName type argument of InstanceTableQuery in Query.GetHelper. No method reads or
 * writes any state.
 */
namespace Unique.DTO.Table.PhoneBookModifyRequest {
	public class SchemaName {
		public string TableOrViewName() { return "PhoneBookModifyRequest"; }
		/// <summary>
		/// Every Fn method follows one rule. By default it returns the bare column name. When
		/// includeTableName is true it prefixes the table name and a dot, so FnRoom(true) returns
		/// "PhoneBookModifyRequest.Room" and FnRoom() returns "Room".
		/// </summary>
		public string FnGUID(bool includeTableName = false) { var retVal = "GUID"; if (includeTableName) retVal = "PhoneBookModifyRequest." + retVal; return retVal; }
		public string FnSetMainGUID(bool includeTableName = false) { var retVal = "SetMainGUID"; if (includeTableName) retVal = "PhoneBookModifyRequest." + retVal; return retVal; }
		public string FnOrganizationGUID(bool includeTableName = false) { var retVal = "OrganizationGUID"; if (includeTableName) retVal = "PhoneBookModifyRequest." + retVal; return retVal; }
		public string FnPrimaryNumber(bool includeTableName = false) { var retVal = "Primary_Number"; if (includeTableName) retVal = "PhoneBookModifyRequest." + retVal; return retVal; }
		public string FnDirectoryNumber(bool includeTableName = false) { var retVal = "Directory_Number"; if (includeTableName) retVal = "PhoneBookModifyRequest." + retVal; return retVal; }
		public string FnSiteGUID(bool includeTableName = false) { var retVal = "SiteGUID"; if (includeTableName) retVal = "PhoneBookModifyRequest." + retVal; return retVal; }
		public string FnBuildingGUID(bool includeTableName = false) { var retVal = "BuildingGUID"; if (includeTableName) retVal = "PhoneBookModifyRequest." + retVal; return retVal; }
		public string FnRoom(bool includeTableName = false) { var retVal = "Room"; if (includeTableName) retVal = "PhoneBookModifyRequest." + retVal; return retVal; }
		public string FnJobDescription(bool includeTableName = false) { var retVal = "Job_Description"; if (includeTableName) retVal = "PhoneBookModifyRequest." + retVal; return retVal; }
	}
}
