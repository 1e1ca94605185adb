/*
 * Supplies the column names of the VendorInvoiceCallChargeDetailBilled view as strings, one method
 * per column. Each method returns the bare name or, when its flag is true, the name with the view
 * name and a dot in front. The class keeps no state, so callers may create it freely and call its
 * methods in any order. Every literal matches a Column attribute on DTOBasic. A column renamed in
 * the view must therefore be changed in DTOBasic and here together, or SQL built from these names
 * will not line up with the mapped properties.
 */
#region

using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

#endregion

// ReSharper disable once CheckNamespace

namespace Unique.DTO.View.VendorInvoiceCallChargeDetailBilled {
    /// <summary>
    /// Has fifty column methods, one per DTOBasic property and in the same order.
    /// </summary>
    public class SchemaName {

        /// <summary>
        /// Returns the view name alone; each method below repeats it as its own literal instead of
        /// calling this.
        /// </summary>
        public string TableOrViewName() { return "VendorInvoiceCallChargeDetailBilled"; }

        /// <summary>
        /// FnGUID() returns "GUID", and FnGUID(true) returns
        /// "VendorInvoiceCallChargeDetailBilled.GUID"; the qualified form matters whenever this
        /// view is joined with a source that also has a GUID column, since the bare name would then
        /// be ambiguous.
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            var name = "GUID";

            // The flag only adds the prefix; neither form is quoted, so callers needing bracketed
            // identifiers must wrap the result themselves.
            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        /// <summary>
        /// CallChargeGUID and VendorImportFileGUID, like the other key columns, carry no
        /// underscores while most descriptive columns do, so each literal must be copied exactly as
        /// the view spells it.
        /// </summary>
        public string FnCallChargeGUID(bool includeTableName = false) {
            var name = "CallChargeGUID";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnVendorImportFileGUID(bool includeTableName = false) {
            var name = "VendorImportFileGUID";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        /// <summary>
        /// Invoice_Number, Invoice_Date, Vendor_Name and Account_Number share their bare names with
        /// the all-charge summary view, so SQL joining the two views needs the qualified forms of
        /// those columns.
        /// </summary>
        public string FnInvoiceNumber(bool includeTableName = false) {
            var name = "Invoice_Number";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnInvoiceDate(bool includeTableName = false) {
            var name = "Invoice_Date";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnVendorName(bool includeTableName = false) {
            var name = "Vendor_Name";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnCustomerNumber(bool includeTableName = false) {
            var name = "Customer_Number";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        /// <summary>
        /// The lowercase "or" in Item_Number_or_Name is part of the column name, and the method
        /// name keeps that spelling too.
        /// </summary>
        public string FnItemNumberorName(bool includeTableName = false) {
            var name = "Item_Number_or_Name";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnCommercialNumber(bool includeTableName = false) {
            var name = "Commercial_Number";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnCallType(bool includeTableName = false) {
            var name = "Call_Type";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnTariff(bool includeTableName = false) {
            var name = "Tariff";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        /// <summary>
        /// The matching DTOBasic property is nullable, and a SQL comparison on this column does not
        /// match rows where it is NULL.
        /// </summary>
        public string FnChargeDateandTime(bool includeTableName = false) {
            var name = "Charge_Date_and_Time";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnCost(bool includeTableName = false) {
            var name = "Cost";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        /// <summary>
        /// Foreign_Currency_Cost is separate from Cost; on DTOBasic the foreign amount is nullable
        /// and the plain cost is not, so SQL summing the foreign amount should expect NULLs.
        /// </summary>
        public string FnForeignCurrencyCost(bool includeTableName = false) {
            var name = "Foreign_Currency_Cost";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnFileName(bool includeTableName = false) {
            var name = "File_Name";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        /// <summary>
        /// Billing_Run_Creation_Date, Billing_Start_Date and Billing_End_Date all map to
        /// non-nullable DateTime properties, so DTOBasic has no way to carry a missing value for
        /// them.
        /// </summary>
        public string FnBillingRunCreationDate(bool includeTableName = false) {
            var name = "Billing_Run_Creation_Date";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnBillingStartDate(bool includeTableName = false) {
            var name = "Billing_Start_Date";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnBillingEndDate(bool includeTableName = false) {
            var name = "Billing_End_Date";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        /// <summary>
        /// Site is the text column and SiteGUID further down is a separate key column; each has its
        /// own method.
        /// </summary>
        public string FnSite(bool includeTableName = false) {
            var name = "Site";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnAccountNumber(bool includeTableName = false) {
            var name = "Account_Number";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnOrganizationName(bool includeTableName = false) {
            var name = "Organization_Name";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        /// <summary>
        /// Organization_Path is a string column distinct from Organization_Name, and both are
        /// separate from the OrganizationGUID key further down.
        /// </summary>
        public string FnOrganizationPath(bool includeTableName = false) {
            var name = "Organization_Path";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnSubscriberName(bool includeTableName = false) {
            var name = "Subscriber_Name";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnCustomerCode(bool includeTableName = false) {
            var name = "Customer_Code";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        /// <summary>
        /// Funded_Program is the text column; FundedProgramGUID further down is a separate key
        /// column with its own method.
        /// </summary>
        public string FnFundedProgram(bool includeTableName = false) {
            var name = "Funded_Program";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        /// <summary>
        /// Is_Mission_Funded is read into a bool on DTOBasic; this method returns only the name,
        /// and any value test is up to the SQL the caller writes.
        /// </summary>
        public string FnIsMissionFunded(bool includeTableName = false) {
            var name = "Is_Mission_Funded";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        /// <summary>
        /// Type_of_Service_ID and TypeOfServiceGUID are two different columns whose names differ in
        /// case and form, so calling the wrong method silently selects the other column.
        /// </summary>
        public string FnTypeofServiceID(bool includeTableName = false) {
            var name = "Type_of_Service_ID";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        /// <summary>
        /// ChargeType has no underscore even though its neighbours do; keep the literal as the view
        /// spells it.
        /// </summary>
        public string FnChargeType(bool includeTableName = false) {
            var name = "ChargeType";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnEquipmentName(bool includeTableName = false) {
            var name = "Equipment_Name";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnVendorEquipmentName(bool includeTableName = false) {
            var name = "Vendor_Equipment_Name";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnQuantity(bool includeTableName = false) {
            var name = "Quantity";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        /// <summary>
        /// The GUID columns from here to VendorGUID are keys; apart from BillingRunGUID, each maps
        /// to a nullable Guid on DTOBasic, so joins on them may need an outer join to keep rows
        /// that lack a link.
        /// </summary>
        public string FnBillingRunGUID(bool includeTableName = false) {
            var name = "BillingRunGUID";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnFundedProgramGUID(bool includeTableName = false) {
            var name = "FundedProgramGUID";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnBillingAccountGUID(bool includeTableName = false) {
            var name = "BillingAccountGUID";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnOrganizationGUID(bool includeTableName = false) {
            var name = "OrganizationGUID";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnSiteGUID(bool includeTableName = false) {
            var name = "SiteGUID";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnSubscriberGUID(bool includeTableName = false) {
            var name = "SubscriberGUID";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnCustomerCodeGUID(bool includeTableName = false) {
            var name = "CustomerCodeGUID";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnTypeOfServiceGUID(bool includeTableName = false) {
            var name = "TypeOfServiceGUID";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnVendorGUID(bool includeTableName = false) {
            var name = "VendorGUID";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        /// <summary>
        /// The ten miscellaneous columns use a numeric suffix: FnVendorChargeMiscellaneous1(true)
        /// returns "VendorInvoiceCallChargeDetailBilled.Vendor_Charge_Miscellaneous_1".
        /// </summary>
        public string FnVendorChargeMiscellaneous1(bool includeTableName = false) {
            var name = "Vendor_Charge_Miscellaneous_1";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnVendorChargeMiscellaneous2(bool includeTableName = false) {
            var name = "Vendor_Charge_Miscellaneous_2";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnVendorChargeMiscellaneous3(bool includeTableName = false) {
            var name = "Vendor_Charge_Miscellaneous_3";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnVendorChargeMiscellaneous4(bool includeTableName = false) {
            var name = "Vendor_Charge_Miscellaneous_4";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnVendorChargeMiscellaneous5(bool includeTableName = false) {
            var name = "Vendor_Charge_Miscellaneous_5";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnVendorChargeMiscellaneous6(bool includeTableName = false) {
            var name = "Vendor_Charge_Miscellaneous_6";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnVendorChargeMiscellaneous7(bool includeTableName = false) {
            var name = "Vendor_Charge_Miscellaneous_7";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnVendorChargeMiscellaneous8(bool includeTableName = false) {
            var name = "Vendor_Charge_Miscellaneous_8";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        public string FnVendorChargeMiscellaneous9(bool includeTableName = false) {
            var name = "Vendor_Charge_Miscellaneous_9";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }

        /// <summary>
        /// This is the tenth and last miscellaneous column. A new column in the view needs a method
        /// here and a DTOBasic property with both Column attributes, all spelling the name the same
        /// way.
        /// </summary>
        public string FnVendorChargeMiscellaneous10(bool includeTableName = false) {
            var name = "Vendor_Charge_Miscellaneous_10";

            if (includeTableName) {
                name = "VendorInvoiceCallChargeDetailBilled." + name;
            }

            return name;
        }
    }
}
