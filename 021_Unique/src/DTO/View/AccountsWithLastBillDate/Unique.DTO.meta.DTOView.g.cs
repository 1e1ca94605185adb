namespace Unique.DTO.View.AccountsWithLastBillDate
{
    [global::System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("AccountsWithLastBillDate")]
    [Unique.Lib.NPoco.TableName("AccountsWithLastBillDate")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic
        :
        Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public global::System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Account_Type")]
        [Unique.Lib.NPoco.Column("Account_Type")]
        public byte AccountType { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Last_Bill_To_Date")]
        [Unique.Lib.NPoco.Column("Last_Bill_To_Date")]
        public global::System.DateTime? LastBillToDate { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {

    }
}
namespace Unique.DTO.View.AccountStatusPending
{
    public class SchemaDef
    {
        public const string TableOrViewName = "AccountStatusPending";

        public const string FdGUID = "GUID";
        public const string FdAccountNumber = "Account_Number";
        public const string FdStatus = "Status";
        public const string FdDateRequested = "Date_Requested";
        public const string FdStatusChangeType = "Status_Change_Type";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return SchemaDef.TableOrViewName; }
        public string FnGUID(bool includeTableName = false) { var fieldName = SchemaDef.FdGUID; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountStatusPending.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAccountNumber(bool includeTableName = false) { var fieldName = SchemaDef.FdAccountNumber; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountStatusPending.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnStatus(bool includeTableName = false) { var fieldName = SchemaDef.FdStatus; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountStatusPending.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnDateRequested(bool includeTableName = false) { var fieldName = SchemaDef.FdDateRequested; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountStatusPending.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnStatusChangeType(bool includeTableName = false) { var fieldName = SchemaDef.FdStatusChangeType; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountStatusPending.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
    }

    [global::System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("AccountStatusPending")]
    [Unique.Lib.NPoco.TableName("AccountStatusPending")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic
        :
        Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public global::System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
        public string AccountNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Status")]
        [Unique.Lib.NPoco.Column("Status")]
        public byte Status { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Date_Requested")]
        [Unique.Lib.NPoco.Column("Date_Requested")]
        public global::System.DateTime DateRequested { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Status_Change_Type")]
        [Unique.Lib.NPoco.Column("Status_Change_Type")]
        public string StatusChangeType { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {

    }
}

namespace Unique.DTO.View.AccountStatusManagementList
{
    public class SchemaDef
    {
        public const string TableOrViewName = "AccountStatusManagementList";

        public const string FdUserName = "User_Name";
        public const string FdFirstName = "First_Name";
        public const string FdLastName = "Last_Name";
        public const string FdGUID = "GUID";
        public const string FdUserGUID = "UserGUID";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdAccountStatusChangeTypeGUID = "AccountStatusChangeTypeGUID";
        public const string FdStatus = "Status";
        public const string FdDateRequested = "Date_Requested";
        public const string FdAccountStatusChangeType = "Account_Status_Change_Type";
        public const string FdDateApplied = "Date_Applied";
        public const string FdNote = "Note";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return SchemaDef.TableOrViewName; }
        public string FnUserName(bool includeTableName = false) { var fieldName = SchemaDef.FdUserName; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountStatusManagementList.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnFirstName(bool includeTableName = false) { var fieldName = SchemaDef.FdFirstName; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountStatusManagementList.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnLastName(bool includeTableName = false) { var fieldName = SchemaDef.FdLastName; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountStatusManagementList.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnGUID(bool includeTableName = false) { var fieldName = SchemaDef.FdGUID; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountStatusManagementList.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnUserGUID(bool includeTableName = false) { var fieldName = SchemaDef.FdUserGUID; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountStatusManagementList.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnBillingAccountGUID(bool includeTableName = false) { var fieldName = SchemaDef.FdBillingAccountGUID; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountStatusManagementList.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAccountStatusChangeTypeGUID(bool includeTableName = false) { var fieldName = SchemaDef.FdAccountStatusChangeTypeGUID; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountStatusManagementList.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnStatus(bool includeTableName = false) { var fieldName = SchemaDef.FdStatus; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountStatusManagementList.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnDateRequested(bool includeTableName = false) { var fieldName = SchemaDef.FdDateRequested; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountStatusManagementList.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAccountStatusChangeType(bool includeTableName = false) { var fieldName = SchemaDef.FdAccountStatusChangeType; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountStatusManagementList.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnDateApplied(bool includeTableName = false) { var fieldName = SchemaDef.FdDateApplied; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountStatusManagementList.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnNote(bool includeTableName = false) { var fieldName = SchemaDef.FdNote; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountStatusManagementList.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
    }

    [global::System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("AccountStatusManagementList")]
    [Unique.Lib.NPoco.TableName("AccountStatusManagementList")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic
        :
        Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("User_Name")]
        [Unique.Lib.NPoco.Column("User_Name")]
        public string UserName { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("First_Name")]
        [Unique.Lib.NPoco.Column("First_Name")]
        public string FirstName { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Last_Name")]
        [Unique.Lib.NPoco.Column("Last_Name")]
        public string LastName { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public global::System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("UserGUID")]
        [Unique.Lib.NPoco.Column("UserGUID")]
        public global::System.Guid? UserGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public global::System.Guid BillingAccountGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("AccountStatusChangeTypeGUID")]
        [Unique.Lib.NPoco.Column("AccountStatusChangeTypeGUID")]
        public global::System.Guid? AccountStatusChangeTypeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Status")]
        [Unique.Lib.NPoco.Column("Status")]
        public byte Status { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Date_Requested")]
        [Unique.Lib.NPoco.Column("Date_Requested")]
        public global::System.DateTime DateRequested { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Account_Status_Change_Type")]
        [Unique.Lib.NPoco.Column("Account_Status_Change_Type")]
        public string AccountStatusChangeType { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Date_Applied")]
        [Unique.Lib.NPoco.Column("Date_Applied")]
        public global::System.DateTime? DateApplied { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Note")]
        [Unique.Lib.NPoco.Column("Note")]
        public string Note { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {

    }
}

namespace Unique.DTO.View.AccountsPendingStatusChange
{
    public class SchemaDef
    {
        public const string TableOrViewName = "AccountsPendingStatusChange";

        public const string FdGUID = "GUID";
        public const string FdAccountNumber = "Account_Number";
        public const string FdFiscalYearGUID = "FiscalYearGUID";
        public const string FdBillingAddressGUID = "BillingAddressGUID";
        public const string FdCategoryGUID = "CategoryGUID";
        public const string FdAllowCallCharges = "Allow_Call_Charges";
        public const string FdAllowOneTimeCharges = "Allow_One_Time_Charges";
        public const string FdAllowRecurringCharges = "Allow_Recurring_Charges";
        public const string FdAccountType = "Account_Type";
        public const string FdMissionFunded = "Mission_Funded";
        public const string FdCurrencyExchangeRateTypeGUID = "CurrencyExchangeRateTypeGUID";
        public const string FdMailDeliveryPreference = "Mail_Delivery_Preference";
        public const string FdEMailDeliveryPreference = "EMail_Delivery_Preference";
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
        public const string FdPendingStatus = "Pending_Status";
        public const string FdPendingDateRequested = "Pending_Date_Requested";
        public const string FdPendingStatusChangeType = "Pending_Status_Change_Type";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return SchemaDef.TableOrViewName; }
        public string FnGUID(bool includeTableName = false) { var fieldName = SchemaDef.FdGUID; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAccountNumber(bool includeTableName = false) { var fieldName = SchemaDef.FdAccountNumber; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnFiscalYearGUID(bool includeTableName = false) { var fieldName = SchemaDef.FdFiscalYearGUID; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnBillingAddressGUID(bool includeTableName = false) { var fieldName = SchemaDef.FdBillingAddressGUID; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnCategoryGUID(bool includeTableName = false) { var fieldName = SchemaDef.FdCategoryGUID; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAllowCallCharges(bool includeTableName = false) { var fieldName = SchemaDef.FdAllowCallCharges; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAllowOneTimeCharges(bool includeTableName = false) { var fieldName = SchemaDef.FdAllowOneTimeCharges; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAllowRecurringCharges(bool includeTableName = false) { var fieldName = SchemaDef.FdAllowRecurringCharges; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAccountType(bool includeTableName = false) { var fieldName = SchemaDef.FdAccountType; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnMissionFunded(bool includeTableName = false) { var fieldName = SchemaDef.FdMissionFunded; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnCurrencyExchangeRateTypeGUID(bool includeTableName = false) { var fieldName = SchemaDef.FdCurrencyExchangeRateTypeGUID; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnMailDeliveryPreference(bool includeTableName = false) { var fieldName = SchemaDef.FdMailDeliveryPreference; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnEMailDeliveryPreference(bool includeTableName = false) { var fieldName = SchemaDef.FdEMailDeliveryPreference; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAcctMisc01(bool includeTableName = false) { var fieldName = SchemaDef.FdAcctMisc01; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAcctMisc02(bool includeTableName = false) { var fieldName = SchemaDef.FdAcctMisc02; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAcctMisc03(bool includeTableName = false) { var fieldName = SchemaDef.FdAcctMisc03; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAcctMisc04(bool includeTableName = false) { var fieldName = SchemaDef.FdAcctMisc04; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAcctMisc05(bool includeTableName = false) { var fieldName = SchemaDef.FdAcctMisc05; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAcctMisc06(bool includeTableName = false) { var fieldName = SchemaDef.FdAcctMisc06; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAcctMisc07(bool includeTableName = false) { var fieldName = SchemaDef.FdAcctMisc07; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAcctMisc08(bool includeTableName = false) { var fieldName = SchemaDef.FdAcctMisc08; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAcctMisc09(bool includeTableName = false) { var fieldName = SchemaDef.FdAcctMisc09; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAcctMisc10(bool includeTableName = false) { var fieldName = SchemaDef.FdAcctMisc10; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnExcludeFromFinancialSummary(bool includeTableName = false) { var fieldName = SchemaDef.FdExcludeFromFinancialSummary; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnCreatedDate(bool includeTableName = false) { var fieldName = SchemaDef.FdCreatedDate; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnPendingStatus(bool includeTableName = false) { var fieldName = SchemaDef.FdPendingStatus; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnPendingDateRequested(bool includeTableName = false) { var fieldName = SchemaDef.FdPendingDateRequested; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnPendingStatusChangeType(bool includeTableName = false) { var fieldName = SchemaDef.FdPendingStatusChangeType; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountsPendingStatusChange.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
    }

    [global::System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("AccountsPendingStatusChange")]
    [Unique.Lib.NPoco.TableName("AccountsPendingStatusChange")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic
        :
        Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public global::System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
        public string AccountNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("FiscalYearGUID")]
        [Unique.Lib.NPoco.Column("FiscalYearGUID")]
        public global::System.Guid? FiscalYearGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAddressGUID")]
        [Unique.Lib.NPoco.Column("BillingAddressGUID")]
        public global::System.Guid? BillingAddressGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CategoryGUID")]
        [Unique.Lib.NPoco.Column("CategoryGUID")]
        public global::System.Guid? CategoryGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Allow_Call_Charges")]
        [Unique.Lib.NPoco.Column("Allow_Call_Charges")]
        public bool AllowCallCharges { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Allow_One_Time_Charges")]
        [Unique.Lib.NPoco.Column("Allow_One_Time_Charges")]
        public bool AllowOneTimeCharges { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Allow_Recurring_Charges")]
        [Unique.Lib.NPoco.Column("Allow_Recurring_Charges")]
        public bool AllowRecurringCharges { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Account_Type")]
        [Unique.Lib.NPoco.Column("Account_Type")]
        public byte AccountType { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Mission_Funded")]
        [Unique.Lib.NPoco.Column("Mission_Funded")]
        public bool MissionFunded { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CurrencyExchangeRateTypeGUID")]
        [Unique.Lib.NPoco.Column("CurrencyExchangeRateTypeGUID")]
        public global::System.Guid? CurrencyExchangeRateTypeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Mail_Delivery_Preference")]
        [Unique.Lib.NPoco.Column("Mail_Delivery_Preference")]
        public byte MailDeliveryPreference { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("EMail_Delivery_Preference")]
        [Unique.Lib.NPoco.Column("EMail_Delivery_Preference")]
        public byte EMailDeliveryPreference { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Acct_Misc_01")]
        [Unique.Lib.NPoco.Column("Acct_Misc_01")]
        public string AcctMisc01 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Acct_Misc_02")]
        [Unique.Lib.NPoco.Column("Acct_Misc_02")]
        public string AcctMisc02 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Acct_Misc_03")]
        [Unique.Lib.NPoco.Column("Acct_Misc_03")]
        public string AcctMisc03 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Acct_Misc_04")]
        [Unique.Lib.NPoco.Column("Acct_Misc_04")]
        public string AcctMisc04 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Acct_Misc_05")]
        [Unique.Lib.NPoco.Column("Acct_Misc_05")]
        public string AcctMisc05 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Acct_Misc_06")]
        [Unique.Lib.NPoco.Column("Acct_Misc_06")]
        public string AcctMisc06 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Acct_Misc_07")]
        [Unique.Lib.NPoco.Column("Acct_Misc_07")]
        public string AcctMisc07 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Acct_Misc_08")]
        [Unique.Lib.NPoco.Column("Acct_Misc_08")]
        public string AcctMisc08 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Acct_Misc_09")]
        [Unique.Lib.NPoco.Column("Acct_Misc_09")]
        public string AcctMisc09 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Acct_Misc_10")]
        [Unique.Lib.NPoco.Column("Acct_Misc_10")]
        public string AcctMisc10 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Exclude_From_Financial_Summary")]
        [Unique.Lib.NPoco.Column("Exclude_From_Financial_Summary")]
        public bool? ExcludeFromFinancialSummary { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Created_Date")]
        [Unique.Lib.NPoco.Column("Created_Date")]
        public global::System.DateTime? CreatedDate { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Pending_Status")]
        [Unique.Lib.NPoco.Column("Pending_Status")]
        public byte PendingStatus { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Pending_Date_Requested")]
        [Unique.Lib.NPoco.Column("Pending_Date_Requested")]
        public global::System.DateTime PendingDateRequested { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Pending_Status_Change_Type")]
        [Unique.Lib.NPoco.Column("Pending_Status_Change_Type")]
        public string PendingStatusChangeType { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {

    }
}

namespace Unique.DTO.View.AccountOverdueBalance
{
    public class SchemaDef
    {
        public const string TableOrViewName = "AccountOverdueBalance";

        public const string FdGUID = "GUID";
        public const string FdAccountNumber = "Account_Number";
        public const string FdDueDate = "Due_Date";
        public const string FdAccountType = "Account_Type";
        public const string FdStatus = "Status";
        public const string FdStatementBalance = "Statement_Balance";
        public const string FdTotalPendingPaymentAmount = "Total_Pending_Payment_Amount";
        public const string FdAmountPastDue = "Amount_Past_Due";
        public const string FdBalanceAfterPendingPayments = "Balance_After_Pending_Payments";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdDaysPastDue = "Days_Past_Due";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return SchemaDef.TableOrViewName; }
        public string FnGUID(bool includeTableName = false) { var fieldName = SchemaDef.FdGUID; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountOverdueBalance.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAccountNumber(bool includeTableName = false) { var fieldName = SchemaDef.FdAccountNumber; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountOverdueBalance.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnDueDate(bool includeTableName = false) { var fieldName = SchemaDef.FdDueDate; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountOverdueBalance.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAccountType(bool includeTableName = false) { var fieldName = SchemaDef.FdAccountType; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountOverdueBalance.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnStatus(bool includeTableName = false) { var fieldName = SchemaDef.FdStatus; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountOverdueBalance.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnStatementBalance(bool includeTableName = false) { var fieldName = SchemaDef.FdStatementBalance; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountOverdueBalance.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnTotalPendingPaymentAmount(bool includeTableName = false) { var fieldName = SchemaDef.FdTotalPendingPaymentAmount; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountOverdueBalance.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnAmountPastDue(bool includeTableName = false) { var fieldName = SchemaDef.FdAmountPastDue; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountOverdueBalance.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnBalanceAfterPendingPayments(bool includeTableName = false) { var fieldName = SchemaDef.FdBalanceAfterPendingPayments; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountOverdueBalance.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnBilledHistoryGUID(bool includeTableName = false) { var fieldName = SchemaDef.FdBilledHistoryGUID; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountOverdueBalance.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
        public string FnDaysPastDue(bool includeTableName = false) { var fieldName = SchemaDef.FdDaysPastDue; if (includeTableName) { fieldName = global::Unique.DTO.View.AccountOverdueBalance.SchemaDef.TableOrViewName + "." + fieldName; } return fieldName; }
    }
}
