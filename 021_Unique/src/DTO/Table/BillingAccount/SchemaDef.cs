/*
 * Holds the BillingAccount table name and twenty-five column names as public string constants,
 * with no logic. SchemaName in the same namespace reads these constants and returns each one
 * either bare or prefixed with the table name and a dot, so every column name is spelled in one
 * place only.
 */
namespace Unique.DTO.Table.BillingAccount
{
// Schema Definition Class
// - Use to identify columns at compile time so that
//   we can refactor easily...

/// <summary>
/// Column names of the BillingAccount table, as the schema class Unique.CAIRS.Common.Schema.BillingAccount
/// creates them (its Fields enum).
/// </summary>
public class SchemaDef
{
    /// <summary>
    /// These are const values, so each is copied into any assembly compiled against it. Changing a
    /// value here needs those callers rebuilt before they see the new string.
    /// </summary>
    public const string TableOrViewName = "BillingAccount";
    public const string FdGUID = "GUID";
    public const string FdAccountNumber = "Account_Number";
    public const string FdAllowCallCharges = "Allow_Call_Charges";
    public const string FdAllowRecurringCharges = "Allow_Recurring_Charges";
    public const string FdAllowOneTimeCharges = "Allow_One_Time_Charges";
    public const string FdFiscalYearGUID = "FiscalYearGUID";
    public const string FdAccountType = "Account_Type";
    public const string FdMissionFunded = "Mission_Funded";
    public const string FdCurrencyExchangeRateTypeGUID = "CurrencyExchangeRateTypeGUID";
    /// <summary>
    /// Mail and EMail delivery preferences are separate columns. EMail keeps its capital M in both
    /// the constant name and the column string.
    /// </summary>
    public const string FdMailDeliveryPreference = "Mail_Delivery_Preference";
    public const string FdEMailDeliveryPreference = "EMail_Delivery_Preference";
    /// <summary>
    /// The ten miscellaneous columns use two-digit numbers, 01 to 10, so their names sort in
    /// numeric order as text.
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
    public const string FdExcludeFromFinancialSummary = "Exclude_From_Financial_Summary";
    public const string FdCreatedDate = "Created_Date";
    public const string FdBillingAddressGUID = "BillingAddressGUID";
    public const string FdCategoryGUID = "CategoryGUID";

}//SchemaDef

}//namespace
