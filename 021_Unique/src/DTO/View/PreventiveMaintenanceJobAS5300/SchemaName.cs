/*
 * Returns PreventiveMaintenanceJobAS5300 column names built from SchemaDef, either bare or
 * qualified as view.column. Each Fn method reads one constant and, only when includeTableName is
 * true, prepends SchemaDef.TableOrViewName and a dot before returning. Nothing is quoted or
 * escaped. The class keeps no fields, so instances are interchangeable and calls can come in any
 * order.
 */
namespace Unique.DTO.View.PreventiveMaintenanceJobAS5300
{
	public class SchemaName
	{
		/// <summary>
		/// Returns the view name constant itself, the same text the qualified forms below put
		/// before the dot.
		/// </summary>
		public string TableOrViewName() {return Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName;}
		/// <summary>
		/// FnGUID() gives "GUID"; FnGUID(true) gives "PreventiveMaintenanceJobAS5300.GUID".
		/// </summary>
		public string FnGUID(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.FdGUID; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// The qualified form is "PreventiveMaintenanceJobAS5300.PreventiveMaintenanceJobGUID",
		/// which keeps it distinct from a PreventiveMaintenanceJobGUID column of another table or
		/// view.
		/// </summary>
		public string FnPreventiveMaintenanceJobGUID(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.FdPreventiveMaintenanceJobGUID; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// FnSite(true) joins the view name and "Site" with a single dot, giving
		/// "PreventiveMaintenanceJobAS5300.Site".
		/// </summary>
		public string FnSite(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.FdSite; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		public string FnOrganizationName(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.FdOrganizationName; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// FnSwitchName returns the underscored column name "Switch_Name", not the property name
		/// SwitchName.
		/// </summary>
		public string FnSwitchName(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.FdSwitchName; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// Returns "Directory_Number"; FnUserDirectoryNumber below refers to a separate column,
		/// User_Directory_Number.
		/// </summary>
		public string FnDirectoryNumber(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.FdDirectoryNumber; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		public string FnDomain(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.FdDomain; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// FnType(true) gives "PreventiveMaintenanceJobAS5300.Type"; the bare form returns "Type"
		/// with no brackets or quotes.
		/// </summary>
		public string FnType(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.FdType; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// FnUserDirectoryNumber(true) gives
		/// "PreventiveMaintenanceJobAS5300.User_Directory_Number".
		/// </summary>
		public string FnUserDirectoryNumber(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.FdUserDirectoryNumber; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// First and last name come from two separate constants, First_Name and Last_Name.
		/// </summary>
		public string FnFirstName(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.FdFirstName; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		public string FnLastName(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.FdLastName; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// Returns "EMail_Address", keeping the capital M from SchemaDef.
		/// </summary>
		public string FnEMailAddress(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.FdEMailAddress; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// The AS5300 names keep the digits and underscores from SchemaDef: FnAS5300Port() gives
		/// "AS5300_Port".
		/// </summary>
		public string FnAS5300Port(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.FdAS5300Port; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// FnAS5300CallPickupGroup(true) gives
		/// "PreventiveMaintenanceJobAS5300.AS5300_Call_Pickup_Group".
		/// </summary>
		public string FnAS5300CallPickupGroup(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.FdAS5300CallPickupGroup; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// FnAS5300Misc1 through FnAS5300Misc5 map to unpadded names, so FnAS5300Misc3() gives
		/// "AS5300_Misc_3".
		/// </summary>
		public string FnAS5300Misc1(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.FdAS5300Misc1; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		public string FnAS5300Misc2(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.FdAS5300Misc2; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		public string FnAS5300Misc3(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.FdAS5300Misc3; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// The flag is read on each call, so one expression may pass true for one column and false
		/// for another.
		/// </summary>
		public string FnAS5300Misc4(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.FdAS5300Misc4; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		public string FnAS5300Misc5(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.FdAS5300Misc5; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// FnPublishing(false) gives "Publishing". A change to the column name belongs in
		/// SchemaDef, which every method here reads.
		/// </summary>
		public string FnPublishing(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.FdPublishing; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAS5300.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
	}
}
