/*
 * Maps the CellPhoneMain table's column names to methods, so callers can build SQL text without
 * spelling the names out. Every column method starts from its bare column name. When asked, it
 * puts the table name and a dot in front, and adds nothing else, so no brackets or quotes appear.
 * SchemaCustom derives from this class and reuses these methods, and SchemaDef holds the same
 * names as compile-time constants.
 */
namespace Unique.DTO.Table.CellPhoneMain
{
	/// <summary>
	/// Holds no state, so any instance gives the same answers and one instance can be shared. The
	/// method names drop the underscores that many column names carry: FnTelephoneNumber returns
	/// Telephone_Number, while GUID-style columns such as SiteGUID have no underscore at all.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Bare table name with no owner or brackets. The column methods below repeat this same
		/// literal as their prefix instead of calling this method, so renaming the table means
		/// editing every one of them.
		/// </summary>
		public string TableOrViewName()              => "CellPhoneMain";
		/// <summary>
		/// This is the pattern all column methods share. With the default false, FnGUID() gives
		/// GUID, and FnGUID(true) gives CellPhoneMain.GUID. The qualified form keeps the column
		/// unambiguous when a query joins another table that also has a GUID column.
		/// </summary>
		public string FnGUID(bool includeTableName = false)                 { var columnName = "GUID";                   if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		/// <summary>
		/// For example, FnTelephoneNumber(true) gives CellPhoneMain.Telephone_Number. SchemaCustom
		/// returns this column as the billed assignment join field, so renaming it changes that
		/// join too.
		/// </summary>
		public string FnTelephoneNumber(bool includeTableName = false)      { var columnName = "Telephone_Number";        if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnSiteGUID(bool includeTableName = false)             { var columnName = "SiteGUID";               if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnCellPhoneTypeGUID(bool includeTableName = false)    { var columnName = "CellPhoneTypeGUID";      if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnSimNumber(bool includeTableName = false)            { var columnName = "Sim_Number";              if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnPINNumber(bool includeTableName = false)            { var columnName = "PIN_Number";              if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnVendor(bool includeTableName = false)               { var columnName = "Vendor";                 if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnServiceProvider(bool includeTableName = false)      { var columnName = "Service_Provider";        if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnPublishingOption(bool includeTableName = false)     { var columnName = "Publishing_Option";       if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnOrganizationGUID(bool includeTableName = false)     { var columnName = "OrganizationGUID";       if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnSubscriberGUID(bool includeTableName = false)       { var columnName = "SubscriberGUID";         if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnEndUser(bool includeTableName = false)              { var columnName = "End_User";                if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnJobTitle(bool includeTableName = false)             { var columnName = "Job_Title";               if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnOrderNumber(bool includeTableName = false)          { var columnName = "Order_Number";            if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnPurchaseOrderNumber(bool includeTableName = false)  { var columnName = "Purchase_Order_Number";   if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		/// <summary>
		/// The method is FnCellPhoneInstallDate but the column is Cell_Phone_Install_Date; only the
		/// string literal reaches the database.
		/// </summary>
		public string FnCellPhoneInstallDate(bool includeTableName = false) { var columnName = "Cell_Phone_Install_Date"; if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnPurchaseTrackingNumber(bool includeTableName = false) { var columnName = "Purchase_Tracking_Number"; if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnTariff(bool includeTableName = false)               { var columnName = "Tariff";                  if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		/// <summary>
		/// Cell_Misc_1 through Cell_Misc_15 share one pattern: the number in the method name is the
		/// number after the last underscore in the column. For example, FnCellMisc12(true) gives
		/// CellPhoneMain.Cell_Misc_12.
		/// </summary>
		public string FnCellMisc1(bool includeTableName = false)            { var columnName = "Cell_Misc_1";             if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnCellMisc2(bool includeTableName = false)            { var columnName = "Cell_Misc_2";             if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnCellMisc3(bool includeTableName = false)            { var columnName = "Cell_Misc_3";             if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnCellMisc4(bool includeTableName = false)            { var columnName = "Cell_Misc_4";             if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnCellMisc5(bool includeTableName = false)            { var columnName = "Cell_Misc_5";             if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnCellMisc6(bool includeTableName = false)            { var columnName = "Cell_Misc_6";             if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnCellMisc7(bool includeTableName = false)            { var columnName = "Cell_Misc_7";             if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnCellMisc8(bool includeTableName = false)            { var columnName = "Cell_Misc_8";             if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnCellMisc9(bool includeTableName = false)            { var columnName = "Cell_Misc_9";             if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnCellMisc10(bool includeTableName = false)           { var columnName = "Cell_Misc_10";            if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnCellMisc11(bool includeTableName = false)           { var columnName = "Cell_Misc_11";            if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnCellMisc12(bool includeTableName = false)           { var columnName = "Cell_Misc_12";            if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnCellMisc13(bool includeTableName = false)           { var columnName = "Cell_Misc_13";            if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnCellMisc14(bool includeTableName = false)           { var columnName = "Cell_Misc_14";            if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnCellMisc15(bool includeTableName = false)           { var columnName = "Cell_Misc_15";            if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		/// <summary>
		/// Cell_Date_1 through Cell_Date_5 follow the same numbering rule as the misc columns.
		/// </summary>
		public string FnCellDate1(bool includeTableName = false)            { var columnName = "Cell_Date_1";             if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnCellDate2(bool includeTableName = false)            { var columnName = "Cell_Date_2";             if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnCellDate3(bool includeTableName = false)            { var columnName = "Cell_Date_3";             if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		public string FnCellDate4(bool includeTableName = false)            { var columnName = "Cell_Date_4";             if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
		/// <summary>
		/// A new column needs a method here and a matching constant in SchemaDef, or the two
		/// classes stop listing the same columns.
		/// </summary>
		public string FnCellDate5(bool includeTableName = false)            { var columnName = "Cell_Date_5";             if (includeTableName) { columnName = "CellPhoneMain." + columnName; } return columnName; }
	}
}
