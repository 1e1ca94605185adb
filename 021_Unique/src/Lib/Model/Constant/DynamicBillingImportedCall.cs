/*
 * Names the fields of an imported call record, held once in Field and gathered in Fields in
 * declaration order. The record carries call details as plain text and numbers, such as names,
 * numbers, cost and duration. It also carries GUID references for the billing run, period,
 * account, organization, site, type of service and vendor.
 */
namespace Unique.Lib.Model.Constant
{
    public static class DynamicBillingImportedCall
    {
        /// <summary>
        /// The plural "DynamicBillingImportedCalls" differs from the class name, so code building
        /// this name from the class name would not match it.
        /// </summary>
        public const string TableName = "DynamicBillingImportedCalls";

        /// <summary>
        /// Twenty-two entries. Unlike most classes here, there is no GUID field, so the list starts
        /// at Call_Date_and_Time and ends with VendorGUID.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.Call_Date_and_Time, 
            Field.Extension, 
            Field.Commercial_Number, 
            Field.Account_Number, 
            Field.Funded_Program, 
            Field.Customer_Code,
            Field.Organization_Name,
            Field.Vendor_Name,
            Field.Invoice_Number,
            Field.Call_Type,
            Field.Cost,
            Field.Foreign_Currency,
            Field.Duration_In_Seconds,
            Field.Is_Mission_Funded,
            Field.Type_Of_Service_ID,
            Field.BillingRunGUID,
            Field.BillingPeriodGUID,
			Field.BillingAccountGUID,
			Field.OrganizationGUID,
			Field.SiteGUID,
			Field.TypeOfServiceGUID,
			Field.VendorGUID
        };

        public static class Field
        {
            public const string Call_Date_and_Time = "Call_Date_and_Time";
            public const string Extension = "Extension";
            public const string Commercial_Number = "Commercial_Number";
            public const string Account_Number = "Account_Number";
            public const string Funded_Program = "Funded_Program";
            public const string Customer_Code = "Customer_Code";
            public const string Organization_Name = "Organization_Name";
            public const string Vendor_Name = "Vendor_Name";
            public const string Invoice_Number = "Invoice_Number";
            public const string Call_Type = "Call_Type";
            public const string Cost = "Cost";
            public const string Foreign_Currency = "Foreign_Currency";
            public const string Duration_In_Seconds = "Duration_In_Seconds";
            public const string Is_Mission_Funded = "Is_Mission_Funded";
            /// <summary>
            /// Kept alongside TypeOfServiceGUID, so both a text identifier and a GUID reference for
            /// type of service are named. Its capital "Of" differs from DynamicBillingSubtotal's
            /// Type_of_Service_ID.
            /// </summary>
            public const string Type_Of_Service_ID = "Type_Of_Service_ID";
            /// <summary>
            /// These six GUID fields start with BillingRunGUID and appear in this same order at the
            /// end of Fields.
            /// </summary>
            public const string BillingRunGUID = "BillingRunGUID";
            public const string BillingPeriodGUID = "BillingPeriodGUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SiteGUID = "SiteGUID";
            public const string TypeOfServiceGUID = "TypeOfServiceGUID";
            public const string VendorGUID = "VendorGUID";
        }
    }
}
