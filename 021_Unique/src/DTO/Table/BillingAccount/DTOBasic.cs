// DTO file for table BillingAccount
namespace Unique.DTO.Table.BillingAccount
{
    using Unique.Utilities.DTO.Reflection;
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;

    /// <summary>
    /// Row of BillingAccount, keyed by GUID: the columns of SchemaDef, typed as the table's display
    /// model (Lib/Model/Display/Tables/BillingAccount.cs) types them.
    /// </summary>
    [Serializable]
    [TableOrView("BillingAccount")]
    [TableName("BillingAccount")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        /// <summary>
        /// Table, key and column names are written here as literals, so renaming a column means
        /// changing the reflection Column, the NPoco Column and, for GUID, the class-level key
        /// attributes together.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID {get;set;}

        /// <summary>
        /// Property and column names differ. With ExplicitColumns, NPoco maps only through the
        /// Column attribute, and the change log takes the column name as FieldName and the property
        /// name as Caption, for example Account_Number and AccountNumber.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
        public string AccountNumber {get;set;}

        /// <summary>
        /// A plain bool: on a new record the change log compares each value against null, so even
        /// false gives a detail row with Value "False".
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Allow_Call_Charges")]
        [Unique.Lib.NPoco.Column("Allow_Call_Charges")]
        public bool AllowCallCharges {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Allow_Recurring_Charges")]
        [Unique.Lib.NPoco.Column("Allow_Recurring_Charges")]
        public bool AllowRecurringCharges {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Allow_One_Time_Charges")]
        [Unique.Lib.NPoco.Column("Allow_One_Time_Charges")]
        public bool AllowOneTimeCharges {get;set;}

        /// <summary>
        /// When this holds a value, the change log reads it as a boxed Guid, so NewGUID or OldGUID
        /// is filled as well as the text value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("FiscalYearGUID")]
        [Unique.Lib.NPoco.Column("FiscalYearGUID")]
        public Guid? FiscalYearGUID {get;set;}

        /// <summary>
        /// A byte code: a logged change records the number as text, and the old number too when a
        /// history snapshot is known.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Account_Type")]
        [Unique.Lib.NPoco.Column("Account_Type")]
        public byte AccountType {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Mission_Funded")]
        [Unique.Lib.NPoco.Column("Mission_Funded")]
        public bool MissionFunded {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("CurrencyExchangeRateTypeGUID")]
        [Unique.Lib.NPoco.Column("CurrencyExchangeRateTypeGUID")]
        public Guid? CurrencyExchangeRateTypeGUID {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Mail_Delivery_Preference")]
        [Unique.Lib.NPoco.Column("Mail_Delivery_Preference")]
        public byte MailDeliveryPreference {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("EMail_Delivery_Preference")]
        [Unique.Lib.NPoco.Column("EMail_Delivery_Preference")]
        public byte EMailDeliveryPreference {get;set;}

        /// <summary>
        /// Each of the ten free-text columns is mapped and logged like any other string; an update
        /// that clears one logs a null Value beside the old text.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Acct_Misc_01")]
        [Unique.Lib.NPoco.Column("Acct_Misc_01")]
        public string AcctMisc01 {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Acct_Misc_02")]
        [Unique.Lib.NPoco.Column("Acct_Misc_02")]
        public string AcctMisc02 {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Acct_Misc_03")]
        [Unique.Lib.NPoco.Column("Acct_Misc_03")]
        public string AcctMisc03 {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Acct_Misc_04")]
        [Unique.Lib.NPoco.Column("Acct_Misc_04")]
        public string AcctMisc04 {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Acct_Misc_05")]
        [Unique.Lib.NPoco.Column("Acct_Misc_05")]
        public string AcctMisc05 {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Acct_Misc_06")]
        [Unique.Lib.NPoco.Column("Acct_Misc_06")]
        public string AcctMisc06 {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Acct_Misc_07")]
        [Unique.Lib.NPoco.Column("Acct_Misc_07")]
        public string AcctMisc07 {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Acct_Misc_08")]
        [Unique.Lib.NPoco.Column("Acct_Misc_08")]
        public string AcctMisc08 {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Acct_Misc_09")]
        [Unique.Lib.NPoco.Column("Acct_Misc_09")]
        public string AcctMisc09 {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Acct_Misc_10")]
        [Unique.Lib.NPoco.Column("Acct_Misc_10")]
        public string AcctMisc10 {get;set;}

        /// <summary>
        /// A nullable bool keeps null and false apart: a new record with null logs no detail for
        /// this column, while one with false does.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Exclude_From_Financial_Summary")]
        [Unique.Lib.NPoco.Column("Exclude_From_Financial_Summary")]
        public bool? ExcludeFromFinancialSummary {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("Created_Date")]
        [Unique.Lib.NPoco.Column("Created_Date")]
        public DateTime? CreatedDate {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("BillingAddressGUID")]
        [Unique.Lib.NPoco.Column("BillingAddressGUID")]
        public Guid? BillingAddressGUID {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("CategoryGUID")]
        [Unique.Lib.NPoco.Column("CategoryGUID")]
        public Guid? CategoryGUID {get;set;}

        /// <summary>
        /// Shallow copy. Every member is a value type, a nullable value type or an immutable
        /// string, so setting the copy's properties leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) MemberwiseClone();
        }
    }
}
