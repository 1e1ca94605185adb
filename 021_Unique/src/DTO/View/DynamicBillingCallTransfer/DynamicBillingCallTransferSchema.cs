/*
 * Names the columns of the DynamicBillingCallTransfer view, matching the Column attributes on
 * DTOBasic in this namespace. SchemaDef holds the view name and one constant per column.
 * SchemaName exposes each as a method whose optional flag chooses between the bare column and the
 * name qualified with the view. The methods read only SchemaDef, keep no state and may be called
 * in any order. The first seven columns are spelled the same as in the
 * DynamicBillingCallChargeTransfer view, but each namespace keeps its own copy, so a rename in one
 * does not reach the other.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.DynamicBillingCallTransfer
{
    public class SchemaDef
    {
        /// <summary>
        /// This is the qualifier for every method below. As a const, referencing assemblies hold a
        /// compiled-in copy and need rebuilding after a change.
        /// </summary>
        public const string TableOrViewName = "DynamicBillingCallTransfer";

        public const string FdGUID = "GUID";
        public const string FdTransferFromAccountNumber = "Transfer_From_Account_Number";
        public const string FdTransferFromOrganizationName = "Transfer_From_Organization_Name";
        public const string FdTransferFromTotalAmount = "Transfer_From_Total_Amount";
        public const string FdTransferToAccountNumber = "Transfer_To_Account_Number";
        public const string FdTransferToOrganizationName = "Transfer_To_Organization_Name";
        public const string FdTransferToTotalAmount = "Transfer_To_Total_Amount";
        /// <summary>
        /// The per-call columns follow the transfer columns. Call_Duration is the one that maps to
        /// a nullable property on DTOBasic.
        /// </summary>
        public const string FdCallDate = "Call_Date";
        public const string FdExtension = "Extension";
        public const string FdCommercialNumber = "Commercial_Number";
        public const string FdCalledNumber = "Called_Number";
        public const string FdVendorName = "Vendor_Name";
        public const string FdInvoiceNumber = "Invoice_Number";
        public const string FdCallType = "Call_Type";
        public const string FdCallDuration = "Call_Duration";
    }

    public class SchemaName
    {
        /// <summary>
        /// Gives instance callers the view name, the same value as SchemaDef.TableOrViewName.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Returns the bare name by default: FnGUID() returns GUID, and FnGUID(true) returns
        /// DynamicBillingCallTransfer.GUID. The parts are joined as they stand, with no quoting.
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

        public string FnTransferFromTotalAmount(bool includeTableName = false)
        {
            string field = SchemaDef.FdTransferFromTotalAmount;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdTransferFromTotalAmount;
            return field;
        }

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

        /// <summary>
        /// FnCallDate(true) yields DynamicBillingCallTransfer.Call_Date, which keeps the date
        /// column unambiguous when another joined source also has a Call_Date.
        /// </summary>
        public string FnCallDate(bool includeTableName = false)
        {
            string field = SchemaDef.FdCallDate;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdCallDate;
            return field;
        }

        /// <summary>
        /// Extension also appears in the billed calls summary view with the same spelling. Each one
        /// is reached through the SchemaName of its own namespace.
        /// </summary>
        public string FnExtension(bool includeTableName = false)
        {
            string field = SchemaDef.FdExtension;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdExtension;
            return field;
        }

        public string FnCommercialNumber(bool includeTableName = false)
        {
            string field = SchemaDef.FdCommercialNumber;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdCommercialNumber;
            return field;
        }

        /// <summary>
        /// Called_Number belongs only to this view; the call charge transfer view has no such
        /// column.
        /// </summary>
        public string FnCalledNumber(bool includeTableName = false)
        {
            string field = SchemaDef.FdCalledNumber;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdCalledNumber;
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

        public string FnCallType(bool includeTableName = false)
        {
            string field = SchemaDef.FdCallType;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdCallType;
            return field;
        }

        /// <summary>
        /// This is the last column method. A new view column needs a constant in SchemaDef, a
        /// method here and a property on DTOBasic, all spelled the same.
        /// </summary>
        public string FnCallDuration(bool includeTableName = false)
        {
            string field = SchemaDef.FdCallDuration;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdCallDuration;
            return field;
        }
    }
}
