/*
 * Column-name constants for the PreventiveMaintenanceJobAccounts view, each repeating the string
 * in the matching DTOBasic Column attribute. SchemaName reads them to build bare or view-qualified
 * names.
 */
namespace Unique.DTO.View.PreventiveMaintenanceJobAccounts
{
	public class SchemaDef
	{
		/// <summary>
		/// SchemaName places TableOrViewName before the dot in qualified names.
		/// </summary>
		public const string TableOrViewName = "PreventiveMaintenanceJobAccounts";

		public const string FdGUID = "GUID";
		public const string FdPreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
		public const string FdAccountNumber = "Account_Number";
		public const string FdAccountType = "Account_Type";
		public const string FdAllowCallCharges = "Allow_Call_Charges";
		public const string FdAllowOneTimeCharges = "Allow_One_Time_Charges";
		public const string FdAllowRecurringCharges = "Allow_Recurring_Charges";
		public const string FdMissionFunded = "Mission_Funded";
		public const string FdMailDeliveryPreference = "Mail_Delivery_Preference";
		public const string FdEMailDeliveryPreference = "EMail_Delivery_Preference";
		/// <summary>
		/// This column maps to a Nullable&lt;bool&gt; property on DTOBasic, unlike the plain bool
		/// Allow columns above it.
		/// </summary>
		public const string FdExcludeFromFinancialSummary = "Exclude_From_Financial_Summary";
		public const string FdCreatedDate = "Created_Date";
		/// <summary>
		/// The misc constants are zero-padded to two digits, so the first is Acct_Misc_01 and the
		/// tenth is Acct_Misc_10.
		/// </summary>
		public const string FdAcctMisc01 = "Acct_Misc_01";
		public const string FdAcctMisc02 = "Acct_Misc_02";
		public const string FdAcctMisc03 = "Acct_Misc_03";
		public const string FdAcctMisc04 = "Acct_Misc_04";
		public const string FdAcctMisc05 = "Acct_Misc_05";
		public const string FdAcctMisc06 = "Acct_Misc_06";
		public const string FdAcctMisc07 = "Acct_Misc_07";
		public const string FdAcctMisc08 = "Acct_Misc_08";
		public const string FdAcctMisc09 = "Acct_Misc_09";
		public const string FdAcctMisc10 = "Acct_Misc_10";
		public const string FdExchangeRateType = "Exchange_Rate_Type";
		public const string FdFiscalYear = "Fiscal_Year";
	}
}
