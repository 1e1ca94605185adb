using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.CustomerCodeExpectedChargeDetail
{
    /// <summary>
    /// Column names of the CustomerCodeExpectedChargeDetail view. It has the same columns as the
    /// _ImportedCalls view, except Total_Amount in place of Cost. Values must match the Column
    /// attributes on DTOBasic and the view. Being const, they are compiled into callers, which need
    /// a rebuild after a change.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// This name is also the start of CustomerCodeExpectedChargeDetail_ImportedCalls, so a text
        /// search-and-replace on it will change that view's names as well.
        /// </summary>
        public const string TableOrViewName = "CustomerCodeExpectedChargeDetail";
        public const string FdItemNumberorName = "Item_Number_or_Name";
        public const string FdVendorName = "Vendor_Name";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdFiscalYearName = "Fiscal_Year_Name";
        /// <summary>
        /// FiscalYearGUID has no underscores while Fiscal_Year_Name does. Names must be copied
        /// exactly, not derived from property names.
        /// </summary>
        public const string FdFiscalYearGUID = "FiscalYearGUID";
        /// <summary>
        /// Billing_Start_Date maps to a non-nullable DateTime and BillingPeriodGUID to a
        /// non-nullable Guid, so every row is expected to carry both.
        /// </summary>
        public const string FdBillingStartDate = "Billing_Start_Date";
        public const string FdBillingPeriodGUID = "BillingPeriodGUID";
        /// <summary>
        /// Total_Amount maps to a decimal on DTOBasic. The matching column in the _ImportedCalls
        /// view is Cost.
        /// </summary>
        public const string FdTotalAmount = "Total_Amount";
        /// <summary>
        /// GUID maps to a nullable Guid, so a row may come back without one.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdCustomerCode = "Customer_Code";
    }

    /// <example>Usage to get full name: SchemaName.FnItemNumberorName(true) or just column name: SchemaName.FnItemNumberorName()</example>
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
            return "CustomerCodeExpectedChargeDetail";
        }
        #endregion Table or View Name

        #region Fn Item_Number_or_Name
        /// <summary>
        /// Get Item_Number_or_Name FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnItemNumberorName(bool includeTableName = false)
        {
            string result = "Item_Number_or_Name";
            if (includeTableName)
            {
                // The prefix is joined with a plain dot and no quoting. It only resolves when the
                // query uses the view's own name rather than an alias.
                result = "CustomerCodeExpectedChargeDetail." + result;
            }
            return result;
        }
        #endregion Fn Item_Number_or_Name

        #region Fn Vendor_Name
        /// <summary>
        /// Get Vendor_Name FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnVendorName(bool includeTableName = false)
        {
            string result = "Vendor_Name";
            if (includeTableName)
            {
                result = "CustomerCodeExpectedChargeDetail." + result;
            }
            return result;
        }
        #endregion Fn Vendor_Name

        #region Fn Organization_Name
        /// <summary>
        /// Get Organization_Name FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnOrganizationName(bool includeTableName = false)
        {
            string result = "Organization_Name";
            if (includeTableName)
            {
                result = "CustomerCodeExpectedChargeDetail." + result;
            }
            return result;
        }
        #endregion Fn Organization_Name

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
                result = "CustomerCodeExpectedChargeDetail." + result;
            }
            return result;
        }
        #endregion Fn Fiscal_Year_Name

        #region Fn FiscalYearGUID
        /// <summary>
        /// Get FiscalYearGUID FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnFiscalYearGUID(bool includeTableName = false)
        {
            string result = "FiscalYearGUID";
            if (includeTableName)
            {
                result = "CustomerCodeExpectedChargeDetail." + result;
            }
            return result;
        }
        #endregion Fn FiscalYearGUID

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
                result = "CustomerCodeExpectedChargeDetail." + result;
            }
            return result;
        }
        #endregion Fn Billing_Start_Date

        #region Fn BillingPeriodGUID
        /// <summary>
        /// Get BillingPeriodGUID FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnBillingPeriodGUID(bool includeTableName = false)
        {
            string result = "BillingPeriodGUID";
            if (includeTableName)
            {
                result = "CustomerCodeExpectedChargeDetail." + result;
            }
            return result;
        }
        #endregion Fn BillingPeriodGUID

        #region Fn Total_Amount
        /// <summary>
        /// Get Total_Amount FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnTotalAmount(bool includeTableName = false)
        {
            string result = "Total_Amount";
            if (includeTableName)
            {
                // For example, FnTotalAmount(true) gives
                // "CustomerCodeExpectedChargeDetail.Total_Amount" and FnTotalAmount() gives
                // "Total_Amount".
                result = "CustomerCodeExpectedChargeDetail." + result;
            }
            return result;
        }
        #endregion Fn Total_Amount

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
                result = "CustomerCodeExpectedChargeDetail." + result;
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
                result = "CustomerCodeExpectedChargeDetail." + result;
            }
            return result;
        }
        #endregion Fn Customer_Code

    }

    /// <summary>
    /// DTO Basic
    /// </summary>
    [Serializable]
    [TableOrView("CustomerCodeExpectedChargeDetail")]
    [TableName("CustomerCodeExpectedChargeDetail")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// Item_Number_or_Name
        /// </summary>
        [Unique.Lib.NPoco.Column("Item_Number_or_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")]
        public string ItemNumberorName { get; set; }

        /// <summary>
        /// Vendor_Name
        /// </summary>
        [Unique.Lib.NPoco.Column("Vendor_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Name")]
        public string VendorName { get; set; }

        /// <summary>
        /// Organization_Name
        /// </summary>
        [Unique.Lib.NPoco.Column("Organization_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
        public string OrganizationName { get; set; }

        /// <summary>
        /// Fiscal_Year_Name
        /// </summary>
        [Unique.Lib.NPoco.Column("Fiscal_Year_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Fiscal_Year_Name")]
        public string FiscalYearName { get; set; }

        /// <summary>
        /// FiscalYearGUID
        /// </summary>
        [Unique.Lib.NPoco.Column("FiscalYearGUID")]
        [Unique.Utilities.DTO.Reflection.Column("FiscalYearGUID")]
        public System.Nullable<System.Guid> FiscalYearGUID { get; set; }

        /// <summary>
        /// Billing_Start_Date
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Start_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date")]
        public System.DateTime BillingStartDate { get; set; }

        /// <summary>
        /// BillingPeriodGUID
        /// </summary>
        [Unique.Lib.NPoco.Column("BillingPeriodGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BillingPeriodGUID")]
        public System.Guid BillingPeriodGUID { get; set; }

        /// <summary>
        /// Total_Amount
        /// </summary>
        [Unique.Lib.NPoco.Column("Total_Amount")]
        [Unique.Utilities.DTO.Reflection.Column("Total_Amount")]
        public System.Decimal TotalAmount { get; set; }

        /// <summary>
        /// GUID
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public System.Nullable<System.Guid> GUID { get; set; }

        /// <summary>
        /// Customer_Code
        /// </summary>
        [Unique.Lib.NPoco.Column("Customer_Code")]
        [Unique.Utilities.DTO.Reflection.Column("Customer_Code")]
        public string CustomerCode { get; set; }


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
     /// Query over this view's DTOBasic rows. The empty constructor adds nothing to what
     /// CommonQuery sets up.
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
