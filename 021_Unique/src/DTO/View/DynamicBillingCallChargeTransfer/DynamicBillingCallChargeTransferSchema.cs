/*
 * Names the columns of the DynamicBillingCallChargeTransfer view. SchemaDef holds the view name
 * and one string constant per column, matching the Column attributes on DTOBasic in this
 * namespace. SchemaName turns each constant into a method that returns the bare column or, when
 * asked, the view-qualified name made by joining the view name, a dot and the column. Nothing is
 * cached or shared beyond the constants, so every SchemaName instance gives the same answers.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.DynamicBillingCallChargeTransfer
{
    public class SchemaDef
    {
        /// <summary>
        /// Every SchemaName method uses this as its qualifier. Being const, its value is built into
        /// referencing assemblies at compile time.
        /// </summary>
        public const string TableOrViewName = "DynamicBillingCallChargeTransfer";

        /// <summary>
        /// GUID is the only column here without underscores. Every spelling must match the view's
        /// column exactly.
        /// </summary>
        public const string FdGUID = "GUID";
        /// <summary>
        /// The from and to groups mirror each other column for column: account number, organization
        /// name and total amount.
        /// </summary>
        public const string FdTransferFromAccountNumber = "Transfer_From_Account_Number";
        public const string FdTransferFromOrganizationName = "Transfer_From_Organization_Name";
        public const string FdTransferFromTotalAmount = "Transfer_From_Total_Amount";
        public const string FdTransferToAccountNumber = "Transfer_To_Account_Number";
        public const string FdTransferToOrganizationName = "Transfer_To_Organization_Name";
        public const string FdTransferToTotalAmount = "Transfer_To_Total_Amount";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdCommercialNumber = "Commercial_Number";
        public const string FdVendorName = "Vendor_Name";
        public const string FdInvoiceNumber = "Invoice_Number";
        public const string FdCallType = "Call_Type";
    }

    public class SchemaName
    {
        /// <summary>
        /// Returns the const unchanged, for callers that work through a SchemaName instance.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// FnGUID() gives GUID, and FnGUID(true) gives DynamicBillingCallChargeTransfer.GUID.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdGUID;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdGUID;
            return field;
        }

        public string FnTransferFromAccountNumber(bool includeTableName = false)
        {
            string field = SchemaDef.FdTransferFromAccountNumber;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdTransferFromAccountNumber;
            return field;
        }

        public string FnTransferFromOrganizationName(bool includeTableName = false)
        {
            string field = SchemaDef.FdTransferFromOrganizationName;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdTransferFromOrganizationName;
            return field;
        }

        /// <summary>
        /// As with every Fn method, the default false argument returns the bare name, and passing
        /// true adds the view prefix. No quoting is added around either part.
        /// </summary>
        public string FnTransferFromTotalAmount(bool includeTableName = false)
        {
            string field = SchemaDef.FdTransferFromTotalAmount;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdTransferFromTotalAmount;
            return field;
        }

        /// <summary>
        /// The Transfer_To methods have the same shape as the Transfer_From ones above and differ
        /// only in the constant they read.
        /// </summary>
        public string FnTransferToAccountNumber(bool includeTableName = false)
        {
            string field = SchemaDef.FdTransferToAccountNumber;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdTransferToAccountNumber;
            return field;
        }

        public string FnTransferToOrganizationName(bool includeTableName = false)
        {
            string field = SchemaDef.FdTransferToOrganizationName;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdTransferToOrganizationName;
            return field;
        }

        public string FnTransferToTotalAmount(bool includeTableName = false)
        {
            string field = SchemaDef.FdTransferToTotalAmount;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdTransferToTotalAmount;
            return field;
        }

        public string FnDirectoryNumber(bool includeTableName = false)
        {
            string field = SchemaDef.FdDirectoryNumber;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdDirectoryNumber;
            return field;
        }

        public string FnCommercialNumber(bool includeTableName = false)
        {
            string field = SchemaDef.FdCommercialNumber;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdCommercialNumber;
            return field;
        }

        public string FnVendorName(bool includeTableName = false)
        {
            string field = SchemaDef.FdVendorName;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdVendorName;
            return field;
        }

        public string FnInvoiceNumber(bool includeTableName = false)
        {
            string field = SchemaDef.FdInvoiceNumber;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdInvoiceNumber;
            return field;
        }

        /// <summary>
        /// This is the last column method. Adding a column means a constant in SchemaDef, a method
        /// here and a property on DTOBasic, all spelled the same.
        /// </summary>
        public string FnCallType(bool includeTableName = false)
        {
            string field = SchemaDef.FdCallType;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdCallType;
            return field;
        }
    }
}
