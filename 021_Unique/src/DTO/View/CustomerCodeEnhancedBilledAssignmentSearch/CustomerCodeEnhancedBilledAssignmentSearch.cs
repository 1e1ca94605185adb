using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.CustomerCodeEnhancedBilledAssignmentSearch
{
    /// <summary>
    /// Column names of the CustomerCodeEnhancedBilledAssignmentSearch view. Values must match the
    /// Column attributes on DTOBasic and the view. Being const, they are compiled into callers,
    /// which need a rebuild after a change.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "CustomerCodeEnhancedBilledAssignmentSearch";
        /// <summary>
        /// Unlike in the expected-charge views, GUID here maps to a non-nullable Guid, and DTOBasic
        /// also implements GUIDField.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdItemNumberorName = "Item_Number_or_Name";
        /// <summary>
        /// Item_Type maps to a nullable byte, so a value is either null or in the range 0 to 255.
        /// </summary>
        public const string FdItemType = "Item_Type";
        /// <summary>
        /// Delete_Date maps to a nullable DateTime. Null means no delete date is set on the row.
        /// </summary>
        public const string FdDeleteDate = "Delete_Date";
        /// <summary>
        /// CustomerCodeGUID is a nullable Guid and Customer_Code is text. They are separate
        /// columns, and either one may be null.
        /// </summary>
        public const string FdCustomerCodeGUID = "CustomerCodeGUID";
        public const string FdCustomerCode = "Customer_Code";
        /// <summary>
        /// Both billing dates are nullable here, unlike Billing_Start_Date in the expected-charge
        /// views. Callers must handle rows with no billing range.
        /// </summary>
        public const string FdBillingStartDate = "Billing_Start_Date";
        public const string FdBillingEndDate = "Billing_End_Date";
        /// <summary>
        /// Each of the five Miscellaneous columns has its own constant, Fn method and DTOBasic
        /// property. Adding a sixth means adding all three.
        /// </summary>
        public const string FdConfiguredCustomerCodeMiscellaneous1 = "Configured_Customer_Code_Miscellaneous_1";
        public const string FdConfiguredCustomerCodeMiscellaneous2 = "Configured_Customer_Code_Miscellaneous_2";
        public const string FdConfiguredCustomerCodeMiscellaneous3 = "Configured_Customer_Code_Miscellaneous_3";
        public const string FdConfiguredCustomerCodeMiscellaneous4 = "Configured_Customer_Code_Miscellaneous_4";
        public const string FdConfiguredCustomerCodeMiscellaneous5 = "Configured_Customer_Code_Miscellaneous_5";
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
            return "CustomerCodeEnhancedBilledAssignmentSearch";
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
                result = "CustomerCodeEnhancedBilledAssignmentSearch." + result;
            }
            return result;
        }
        #endregion Fn GUID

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
                result = "CustomerCodeEnhancedBilledAssignmentSearch." + result;
            }
            return result;
        }
        #endregion Fn Item_Number_or_Name

        #region Fn Item_Type
        /// <summary>
        /// Get Item_Type FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnItemType(bool includeTableName = false)
        {
            string result = "Item_Type";
            if (includeTableName)
            {
                result = "CustomerCodeEnhancedBilledAssignmentSearch." + result;
            }
            return result;
        }
        #endregion Fn Item_Type

        #region Fn Delete_Date
        /// <summary>
        /// Get Delete_Date FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnDeleteDate(bool includeTableName = false)
        {
            string result = "Delete_Date";
            if (includeTableName)
            {
                result = "CustomerCodeEnhancedBilledAssignmentSearch." + result;
            }
            return result;
        }
        #endregion Fn Delete_Date

        #region Fn CustomerCodeGUID
        /// <summary>
        /// Get CustomerCodeGUID FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnCustomerCodeGUID(bool includeTableName = false)
        {
            string result = "CustomerCodeGUID";
            if (includeTableName)
            {
                result = "CustomerCodeEnhancedBilledAssignmentSearch." + result;
            }
            return result;
        }
        #endregion Fn CustomerCodeGUID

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
                result = "CustomerCodeEnhancedBilledAssignmentSearch." + result;
            }
            return result;
        }
        #endregion Fn Customer_Code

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
                result = "CustomerCodeEnhancedBilledAssignmentSearch." + result;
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
                result = "CustomerCodeEnhancedBilledAssignmentSearch." + result;
            }
            return result;
        }
        #endregion Fn Billing_End_Date

        #region Fn Configured_Customer_Code_Miscellaneous_1
        /// <summary>
        /// Get Configured_Customer_Code_Miscellaneous_1 FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnConfiguredCustomerCodeMiscellaneous1(bool includeTableName = false)
        {
            string result = "Configured_Customer_Code_Miscellaneous_1";
            if (includeTableName)
            {
                // For example, FnConfiguredCustomerCodeMiscellaneous1(true) gives
                // "CustomerCodeEnhancedBilledAssignmentSearch.Configured_Customer_Code_Miscellaneous_1".
                result = "CustomerCodeEnhancedBilledAssignmentSearch." + result;
            }
            return result;
        }
        #endregion Fn Configured_Customer_Code_Miscellaneous_1

        #region Fn Configured_Customer_Code_Miscellaneous_2
        /// <summary>
        /// Get Configured_Customer_Code_Miscellaneous_2 FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnConfiguredCustomerCodeMiscellaneous2(bool includeTableName = false)
        {
            string result = "Configured_Customer_Code_Miscellaneous_2";
            if (includeTableName)
            {
                result = "CustomerCodeEnhancedBilledAssignmentSearch." + result;
            }
            return result;
        }
        #endregion Fn Configured_Customer_Code_Miscellaneous_2

        #region Fn Configured_Customer_Code_Miscellaneous_3
        /// <summary>
        /// Get Configured_Customer_Code_Miscellaneous_3 FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnConfiguredCustomerCodeMiscellaneous3(bool includeTableName = false)
        {
            string result = "Configured_Customer_Code_Miscellaneous_3";
            if (includeTableName)
            {
                result = "CustomerCodeEnhancedBilledAssignmentSearch." + result;
            }
            return result;
        }
        #endregion Fn Configured_Customer_Code_Miscellaneous_3

        #region Fn Configured_Customer_Code_Miscellaneous_4
        /// <summary>
        /// Get Configured_Customer_Code_Miscellaneous_4 FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnConfiguredCustomerCodeMiscellaneous4(bool includeTableName = false)
        {
            string result = "Configured_Customer_Code_Miscellaneous_4";
            if (includeTableName)
            {
                result = "CustomerCodeEnhancedBilledAssignmentSearch." + result;
            }
            return result;
        }
        #endregion Fn Configured_Customer_Code_Miscellaneous_4

        #region Fn Configured_Customer_Code_Miscellaneous_5
        /// <summary>
        /// Get Configured_Customer_Code_Miscellaneous_5 FieldName
        /// </summary>
        /// <param name="includeTableName">set true if Table Named correspond to Field name expected</param>
        public string FnConfiguredCustomerCodeMiscellaneous5(bool includeTableName = false)
        {
            string result = "Configured_Customer_Code_Miscellaneous_5";
            if (includeTableName)
            {
                result = "CustomerCodeEnhancedBilledAssignmentSearch." + result;
            }
            return result;
        }
        #endregion Fn Configured_Customer_Code_Miscellaneous_5

    }

    /// <summary>
    /// DTO Basic
    /// </summary>
    [System.Serializable]
    [TableOrView("CustomerCodeEnhancedBilledAssignmentSearch")]
    [TableName("CustomerCodeEnhancedBilledAssignmentSearch")]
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
        /// Item_Number_or_Name
        /// </summary>
        [Unique.Lib.NPoco.Column("Item_Number_or_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")]
        public string ItemNumberorName { get; set; }

        /// <summary>
        /// Item_Type
        /// </summary>
        [Unique.Lib.NPoco.Column("Item_Type")]
        [Unique.Utilities.DTO.Reflection.Column("Item_Type")]
        public System.Nullable<byte> ItemType { get; set; }

        /// <summary>
        /// Delete_Date
        /// </summary>
        [Unique.Lib.NPoco.Column("Delete_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Delete_Date")]
        public System.Nullable<System.DateTime> DeleteDate { get; set; }

        /// <summary>
        /// CustomerCodeGUID
        /// </summary>
        [Unique.Lib.NPoco.Column("CustomerCodeGUID")]
        [Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
        public System.Nullable<System.Guid> CustomerCodeGUID { get; set; }

        /// <summary>
        /// Customer_Code
        /// </summary>
        [Unique.Lib.NPoco.Column("Customer_Code")]
        [Unique.Utilities.DTO.Reflection.Column("Customer_Code")]
        public string CustomerCode { get; set; }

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
        /// Configured_Customer_Code_Miscellaneous_1
        /// </summary>
        [Unique.Lib.NPoco.Column("Configured_Customer_Code_Miscellaneous_1")]
        [Unique.Utilities.DTO.Reflection.Column("Configured_Customer_Code_Miscellaneous_1")]
        public string ConfiguredCustomerCodeMiscellaneous1 { get; set; }

        /// <summary>
        /// Configured_Customer_Code_Miscellaneous_2
        /// </summary>
        [Unique.Lib.NPoco.Column("Configured_Customer_Code_Miscellaneous_2")]
        [Unique.Utilities.DTO.Reflection.Column("Configured_Customer_Code_Miscellaneous_2")]
        public string ConfiguredCustomerCodeMiscellaneous2 { get; set; }

        /// <summary>
        /// Configured_Customer_Code_Miscellaneous_3
        /// </summary>
        [Unique.Lib.NPoco.Column("Configured_Customer_Code_Miscellaneous_3")]
        [Unique.Utilities.DTO.Reflection.Column("Configured_Customer_Code_Miscellaneous_3")]
        public string ConfiguredCustomerCodeMiscellaneous3 { get; set; }

        /// <summary>
        /// Configured_Customer_Code_Miscellaneous_4
        /// </summary>
        [Unique.Lib.NPoco.Column("Configured_Customer_Code_Miscellaneous_4")]
        [Unique.Utilities.DTO.Reflection.Column("Configured_Customer_Code_Miscellaneous_4")]
        public string ConfiguredCustomerCodeMiscellaneous4 { get; set; }

        /// <summary>
        /// Configured_Customer_Code_Miscellaneous_5
        /// </summary>
        [Unique.Lib.NPoco.Column("Configured_Customer_Code_Miscellaneous_5")]
        [Unique.Utilities.DTO.Reflection.Column("Configured_Customer_Code_Miscellaneous_5")]
        public string ConfiguredCustomerCodeMiscellaneous5 { get; set; }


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
