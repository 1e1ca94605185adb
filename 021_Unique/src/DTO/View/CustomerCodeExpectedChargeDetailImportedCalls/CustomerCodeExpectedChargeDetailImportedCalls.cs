using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.CustomerCodeExpectedChargeDetailImportedCalls
{
    /// <summary>
    /// Column names of the CustomerCodeExpectedChargeDetail_ImportedCalls view. Each value must
    /// match both the Column attributes on DTOBasic and the view itself, and changing one side
    /// alone breaks the mapping. Because these are const, their values are copied into calling
    /// assemblies at compile time, so callers must be rebuilt after any change.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Must stay equal to the TableName and TableOrView attributes on DTOBasic and to the
        /// prefix used in SchemaName.
        /// </summary>
        public const string TableOrViewName = "CustomerCodeExpectedChargeDetail_ImportedCalls";
        /// <summary>
        /// Column names keep their underscores but property names drop them. ItemNumberorName
        /// therefore cannot be turned back into Item_Number_or_Name by rule, so use these constants
        /// instead.
        /// </summary>
        public const string FdItemNumberorName = "Item_Number_or_Name";
        public const string FdVendorName = "Vendor_Name";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdFiscalYearName = "Fiscal_Year_Name";
        /// <summary>
        /// FiscalYearGUID has no underscores, unlike Fiscal_Year_Name. The view mixes naming
        /// styles, so names must be copied exactly.
        /// </summary>
        public const string FdFiscalYearGUID = "FiscalYearGUID";
        public const string FdBillingStartDate = "Billing_Start_Date";
        public const string FdBillingPeriodGUID = "BillingPeriodGUID";
        /// <summary>
        /// This view calls the amount Cost, while CustomerCodeExpectedChargeDetail calls it
        /// Total_Amount. Code that reads both views must use the matching constant for each.
        /// </summary>
        public const string FdCost = "Cost";
        /// <summary>
        /// GUID maps to a nullable Guid in this view, so a row may come back without one.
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
            return "CustomerCodeExpectedChargeDetail_ImportedCalls";
        }
        #endregion Table or View Name

        #region Fn Item_Number_or_Name
        /// <summary>
        /// Get Item_Number_or_Name FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnItemNumberorName(bool includeTableName = false)
        {
            // Returns the bare column name by default, or the view-qualified name when
            // includeTableName is true.
            string result = "Item_Number_or_Name";
            if (includeTableName)
            {
                // The prefix is joined with a plain dot and no quoting or brackets. The qualified
                // name only resolves when the query refers to the view by its own name, not by an
                // alias.
                result = "CustomerCodeExpectedChargeDetail_ImportedCalls." + result;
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
                result = "CustomerCodeExpectedChargeDetail_ImportedCalls." + result;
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
                result = "CustomerCodeExpectedChargeDetail_ImportedCalls." + result;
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
                result = "CustomerCodeExpectedChargeDetail_ImportedCalls." + result;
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
                result = "CustomerCodeExpectedChargeDetail_ImportedCalls." + result;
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
                result = "CustomerCodeExpectedChargeDetail_ImportedCalls." + result;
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
                result = "CustomerCodeExpectedChargeDetail_ImportedCalls." + result;
            }
            return result;
        }
        #endregion Fn BillingPeriodGUID

        #region Fn Cost
        /// <summary>
        /// Get Cost FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnCost(bool includeTableName = false)
        {
            string result = "Cost";
            if (includeTableName)
            {
                // For example, FnCost(true) gives
                // "CustomerCodeExpectedChargeDetail_ImportedCalls.Cost" and FnCost() gives "Cost".
                result = "CustomerCodeExpectedChargeDetail_ImportedCalls." + result;
            }
            return result;
        }
        #endregion Fn Cost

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
                result = "CustomerCodeExpectedChargeDetail_ImportedCalls." + result;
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
                result = "CustomerCodeExpectedChargeDetail_ImportedCalls." + result;
            }
            return result;
        }
        #endregion Fn Customer_Code

    }

    /// <summary>
    /// DTO Basic
    /// </summary>
    [Serializable]
    [TableOrView("CustomerCodeExpectedChargeDetail_ImportedCalls")]
    [TableName("CustomerCodeExpectedChargeDetail_ImportedCalls")]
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
        /// Cost
        /// </summary>
        [Unique.Lib.NPoco.Column("Cost")]
        [Unique.Utilities.DTO.Reflection.Column("Cost")]
        public System.Decimal Cost { get; set; }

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
            // MemberwiseClone makes a shallow copy. Every member is a string or a value type, so
            // the copy shares no mutable state with the original. A reference-type member added
            // later would be shared between the two.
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
