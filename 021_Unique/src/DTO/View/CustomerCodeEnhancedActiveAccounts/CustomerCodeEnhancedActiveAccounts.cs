using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.CustomerCodeEnhancedActiveAccounts
{
    /// <summary>
    /// Column names of the CustomerCodeEnhancedActiveAccounts view. Values must match the Column
    /// attributes on DTOBasic and the view. Being const, they are compiled into callers, which need
    /// a rebuild after a change.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// CustomerCodeEnhancedAccountOrg declares these same column names in the same order, plus
        /// Organization_Name and Organization_Path.
        /// </summary>
        public const string TableOrViewName = "CustomerCodeEnhancedActiveAccounts";
        /// <summary>
        /// GUID maps to a non-nullable Guid and DTOBasic implements GUIDField, as in the
        /// billed-assignment view.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdCustomerCode = "Customer_Code";
        /// <summary>
        /// Close_Date maps to a nullable DateTime. Null means no close date is set.
        /// </summary>
        public const string FdCloseDate = "Close_Date";
        public const string FdCustomerName = "Customer_Name";
        public const string FdPrimaryContactNumber = "Primary_Contact_Number";
        public const string FdEmailAddress = "Email_Address";
        /// <summary>
        /// Site holds text and SiteGUID holds a nullable Guid. They are separate columns, and
        /// either one may be null.
        /// </summary>
        public const string FdSite = "Site";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdAccountNumber = "Account_Number";
        public const string FdFiscalYearName = "Fiscal_Year_Name";
        /// <summary>
        /// Billing_Sequence maps to a nullable int, so callers that order or compare by it must
        /// handle null.
        /// </summary>
        public const string FdBillingSequence = "Billing_Sequence";
        /// <summary>
        /// Both billing dates are nullable here, so a row may have no billing range.
        /// </summary>
        public const string FdBillingStartDate = "Billing_Start_Date";
        public const string FdBillingEndDate = "Billing_End_Date";
    }

    /// <example>Usage to get full name: SchemaName.FnGUID(true) or just column name: SchemaName.FnGUID()</example>
    public class SchemaName
    {
        #region Table or View Name
        /// <summary>
        /// Get Table or View Name
        /// </summary>
        public string TableOrViewName()
        {
            // Repeats the literal instead of using SchemaDef.TableOrViewName, so the two must be
            // changed together.
            return "CustomerCodeEnhancedActiveAccounts";
        }
        #endregion Table or View Name

        #region Fn GUID
        /// <summary>
        /// Get GUID FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnGUID(bool includeTableName = false)
        {
            string result = "GUID";
            if (includeTableName)
            {
                // The prefix is joined with a plain dot and no quoting. It only resolves when the
                // query uses the view's own name rather than an alias.
                result = "CustomerCodeEnhancedActiveAccounts." + result;
            }
            return result;
        }
        #endregion Fn GUID

        #region Fn Customer_Code
        /// <summary>
        /// Get Customer_Code FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnCustomerCode(bool includeTableName = false)
        {
            string result = "Customer_Code";
            if (includeTableName)
            {
                result = "CustomerCodeEnhancedActiveAccounts." + result;
            }
            return result;
        }
        #endregion Fn Customer_Code

        #region Fn Close_Date
        /// <summary>
        /// Get Close_Date FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnCloseDate(bool includeTableName = false)
        {
            string result = "Close_Date";
            if (includeTableName)
            {
                result = "CustomerCodeEnhancedActiveAccounts." + result;
            }
            return result;
        }
        #endregion Fn Close_Date

        #region Fn Customer_Name
        /// <summary>
        /// Get Customer_Name FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnCustomerName(bool includeTableName = false)
        {
            string result = "Customer_Name";
            if (includeTableName)
            {
                result = "CustomerCodeEnhancedActiveAccounts." + result;
            }
            return result;
        }
        #endregion Fn Customer_Name

        #region Fn Primary_Contact_Number
        /// <summary>
        /// Get Primary_Contact_Number FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnPrimaryContactNumber(bool includeTableName = false)
        {
            string result = "Primary_Contact_Number";
            if (includeTableName)
            {
                result = "CustomerCodeEnhancedActiveAccounts." + result;
            }
            return result;
        }
        #endregion Fn Primary_Contact_Number

        #region Fn Email_Address
        /// <summary>
        /// Get Email_Address FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnEmailAddress(bool includeTableName = false)
        {
            string result = "Email_Address";
            if (includeTableName)
            {
                result = "CustomerCodeEnhancedActiveAccounts." + result;
            }
            return result;
        }
        #endregion Fn Email_Address

        #region Fn Site
        /// <summary>
        /// Get Site FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnSite(bool includeTableName = false)
        {
            string result = "Site";
            if (includeTableName)
            {
                result = "CustomerCodeEnhancedActiveAccounts." + result;
            }
            return result;
        }
        #endregion Fn Site

        #region Fn SiteGUID
        /// <summary>
        /// Get SiteGUID FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string result = "SiteGUID";
            if (includeTableName)
            {
                result = "CustomerCodeEnhancedActiveAccounts." + result;
            }
            return result;
        }
        #endregion Fn SiteGUID

        #region Fn Account_Number
        /// <summary>
        /// Get Account_Number FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnAccountNumber(bool includeTableName = false)
        {
            string result = "Account_Number";
            if (includeTableName)
            {
                result = "CustomerCodeEnhancedActiveAccounts." + result;
            }
            return result;
        }
        #endregion Fn Account_Number

        #region Fn Fiscal_Year_Name
        /// <summary>
        /// Get Fiscal_Year_Name FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnFiscalYearName(bool includeTableName = false)
        {
            string result = "Fiscal_Year_Name";
            if (includeTableName)
            {
                result = "CustomerCodeEnhancedActiveAccounts." + result;
            }
            return result;
        }
        #endregion Fn Fiscal_Year_Name

        #region Fn Billing_Sequence
        /// <summary>
        /// Get Billing_Sequence FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnBillingSequence(bool includeTableName = false)
        {
            string result = "Billing_Sequence";
            if (includeTableName)
            {
                result = "CustomerCodeEnhancedActiveAccounts." + result;
            }
            return result;
        }
        #endregion Fn Billing_Sequence

        #region Fn Billing_Start_Date
        /// <summary>
        /// Get Billing_Start_Date FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnBillingStartDate(bool includeTableName = false)
        {
            string result = "Billing_Start_Date";
            if (includeTableName)
            {
                // For example, FnBillingStartDate(true) gives
                // "CustomerCodeEnhancedActiveAccounts.Billing_Start_Date" and FnBillingStartDate()
                // gives "Billing_Start_Date".
                result = "CustomerCodeEnhancedActiveAccounts." + result;
            }
            return result;
        }
        #endregion Fn Billing_Start_Date

        #region Fn Billing_End_Date
        /// <summary>
        /// Get Billing_End_Date FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnBillingEndDate(bool includeTableName = false)
        {
            string result = "Billing_End_Date";
            if (includeTableName)
            {
                result = "CustomerCodeEnhancedActiveAccounts." + result;
            }
            return result;
        }
        #endregion Fn Billing_End_Date

    }

    /// <summary>
    /// DTO Basic
    /// </summary>
    [System.Serializable]
    [TableOrView("CustomerCodeEnhancedActiveAccounts")]
    [TableName("CustomerCodeEnhancedActiveAccounts")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// Customer_Code
        /// </summary>
        [Unique.Lib.NPoco.Column("Customer_Code")]
        [Unique.Utilities.DTO.Reflection.Column("Customer_Code")]
        public string CustomerCode { get; set; }

        /// <summary>
        /// Close_Date
        /// </summary>
        [Unique.Lib.NPoco.Column("Close_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Close_Date")]
        public System.Nullable<System.DateTime> CloseDate { get; set; }

        /// <summary>
        /// Customer_Name
        /// </summary>
        [Unique.Lib.NPoco.Column("Customer_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Customer_Name")]
        public string CustomerName { get; set; }

        /// <summary>
        /// Primary_Contact_Number
        /// </summary>
        [Unique.Lib.NPoco.Column("Primary_Contact_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Primary_Contact_Number")]
        public string PrimaryContactNumber { get; set; }

        /// <summary>
        /// Email_Address
        /// </summary>
        [Unique.Lib.NPoco.Column("Email_Address")]
        [Unique.Utilities.DTO.Reflection.Column("Email_Address")]
        public string EmailAddress { get; set; }

        /// <summary>
        /// Site
        /// </summary>
        [Unique.Lib.NPoco.Column("Site")]
        [Unique.Utilities.DTO.Reflection.Column("Site")]
        public string Site { get; set; }

        /// <summary>
        /// SiteGUID
        /// </summary>
        [Unique.Lib.NPoco.Column("SiteGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        public System.Nullable<System.Guid> SiteGUID { get; set; }

        /// <summary>
        /// Account_Number
        /// </summary>
        [Unique.Lib.NPoco.Column("Account_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        public string AccountNumber { get; set; }

        /// <summary>
        /// Fiscal_Year_Name
        /// </summary>
        [Unique.Lib.NPoco.Column("Fiscal_Year_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Fiscal_Year_Name")]
        public string FiscalYearName { get; set; }

        /// <summary>
        /// Billing_Sequence
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Sequence")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Sequence")]
        public System.Nullable<int> BillingSequence { get; set; }

        /// <summary>
        /// Billing_Start_Date
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Start_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date")]
        public System.Nullable<System.DateTime> BillingStartDate { get; set; }

        /// <summary>
        /// Billing_End_Date
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_End_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_End_Date")]
        public System.Nullable<System.DateTime> BillingEndDate { get; set; }


        /// <summary>
        /// Copy 
        /// </summary>
        /// <returns>DTOCopy of DTOBasic</returns>
        public DTOBasic Copy()
        {
            // Shallow copy. All members are strings or value types, so the copy shares no mutable
            // state with the original.
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Query over this view's DTOBasic rows. The empty constructor adds nothing to what CommonQuery
    /// sets up.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
        /// <summary>
        /// Query
        /// </summary>
        public Query()
        {
            
        }
    }
}
