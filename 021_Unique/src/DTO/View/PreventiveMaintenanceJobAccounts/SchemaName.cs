/*
 * Returns PreventiveMaintenanceJobAccounts column names built from SchemaDef, bare by default or
 * qualified as view.column when includeTableName is true. Every Fn method takes the same three
 * steps: read its constant, prepend SchemaDef.TableOrViewName and a dot only if asked, then return
 * the text unquoted. A bare call returns the constant itself, while a qualified call builds a new
 * string by concatenation. No fields are kept, so calls may come in any order.
 */
namespace Unique.DTO.View.PreventiveMaintenanceJobAccounts
{
	public class SchemaName
	{
		/// <summary>
		/// Returns the view name constant, the same text placed before the dot in each qualified
		/// name below.
		/// </summary>
		public string TableOrViewName() {return Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName;}
		/// <summary>
		/// FnGUID() gives "GUID"; FnGUID(true) gives "PreventiveMaintenanceJobAccounts.GUID".
		/// </summary>
		public string FnGUID(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdGUID; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// The same name is also a column of the PreventiveMaintenanceJobAS5300 view; with true the
		/// result is "PreventiveMaintenanceJobAccounts.PreventiveMaintenanceJobGUID", which tells
		/// the two apart.
		/// </summary>
		public string FnPreventiveMaintenanceJobGUID(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdPreventiveMaintenanceJobGUID; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// FnAccountNumber() returns the underscored "Account_Number", not the property name
		/// AccountNumber.
		/// </summary>
		public string FnAccountNumber(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdAccountNumber; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// FnAccountType(true) gives "PreventiveMaintenanceJobAccounts.Account_Type". The value
		/// behind it is a byte on DTOBasic, but the name is plain text.
		/// </summary>
		public string FnAccountType(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdAccountType; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// FnAllowCallCharges(true) gives "PreventiveMaintenanceJobAccounts.Allow_Call_Charges".
		/// </summary>
		public string FnAllowCallCharges(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdAllowCallCharges; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// Each Allow method returns its own column; FnAllowOneTimeCharges() gives
		/// "Allow_One_Time_Charges".
		/// </summary>
		public string FnAllowOneTimeCharges(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdAllowOneTimeCharges; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// FnAllowRecurringCharges(true) gives
		/// "PreventiveMaintenanceJobAccounts.Allow_Recurring_Charges".
		/// </summary>
		public string FnAllowRecurringCharges(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdAllowRecurringCharges; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		public string FnMissionFunded(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdMissionFunded; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// FnMailDeliveryPreference() gives "Mail_Delivery_Preference", without the E of the e-mail
		/// variant below.
		/// </summary>
		public string FnMailDeliveryPreference(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdMailDeliveryPreference; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// Returns "EMail_Delivery_Preference", keeping the capital M from SchemaDef; it names a
		/// different column from Mail_Delivery_Preference.
		/// </summary>
		public string FnEMailDeliveryPreference(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdEMailDeliveryPreference; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// The name is the same whether the DTOBasic value is null or not, because these methods
		/// deal only in column names, never in row values.
		/// </summary>
		public string FnExcludeFromFinancialSummary(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdExcludeFromFinancialSummary; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// FnCreatedDate(true) gives "PreventiveMaintenanceJobAccounts.Created_Date".
		/// </summary>
		public string FnCreatedDate(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdCreatedDate; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// The misc names are zero-padded: FnAcctMisc01() gives "Acct_Misc_01", and FnAcctMisc10()
		/// gives "Acct_Misc_10".
		/// </summary>
		public string FnAcctMisc01(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdAcctMisc01; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		public string FnAcctMisc02(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdAcctMisc02; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		public string FnAcctMisc03(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdAcctMisc03; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// Every misc method builds its name the same way; only the constant it reads differs.
		/// </summary>
		public string FnAcctMisc04(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdAcctMisc04; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// FnAcctMisc05(true) gives "PreventiveMaintenanceJobAccounts.Acct_Misc_05".
		/// </summary>
		public string FnAcctMisc05(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdAcctMisc05; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		public string FnAcctMisc06(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdAcctMisc06; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		public string FnAcctMisc07(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdAcctMisc07; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// FnAcctMisc08() gives "Acct_Misc_08"; the leading zero is part of the name.
		/// </summary>
		public string FnAcctMisc08(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdAcctMisc08; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		public string FnAcctMisc09(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdAcctMisc09; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// Acct_Misc_10 is the last misc column; there is no eleventh method or constant.
		/// </summary>
		public string FnAcctMisc10(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdAcctMisc10; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// FnExchangeRateType() gives "Exchange_Rate_Type".
		/// </summary>
		public string FnExchangeRateType(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdExchangeRateType; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// FnFiscalYear(true) gives "PreventiveMaintenanceJobAccounts.Fiscal_Year". Renaming a
		/// column in SchemaDef is enough for these methods to follow, but DTOBasic's Column
		/// attributes hold their own copies of each name.
		/// </summary>
		public string FnFiscalYear(bool includeTableName=false) {string fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.FdFiscalYear; if (includeTableName){fieldName = Unique.DTO.View.PreventiveMaintenanceJobAccounts.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
	}
}
