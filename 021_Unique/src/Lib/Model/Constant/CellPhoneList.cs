/*
 * Holds the CellPhoneList table name and its 18 field names, as an ordered array and as named
 * constants. Its names overlap CellPhoneCustomerCode and CellPhoneMain, carrying Site and
 * Organization beside SiteGUID and OrganizationGUID. It also adds Account_Number,
 * Billing_Start_Date, BillingAccountGUID and ResourceManagerGUID.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CellPhoneList
    {
        public const string TableName = "CellPhoneList";


        /// <summary>
        /// There are eighteen entries. Cell_Misc_1 to Cell_Misc_5 take indexes 9 to 13, so
        /// Cell_Misc_n is at n + 8, and ResourceManagerGUID is last at index 17.
        /// </summary>
        public static readonly string[] Fields = new string[]
            {
            "GUID",
            "SiteGUID",
            "Site",
            "Organization",
            "OrganizationGUID",
            "Telephone_Number",
            "Subscriber",
            "Job_Description",
            "SubscriberGUID",
            "Cell_Misc_1",
            "Cell_Misc_2",
            "Cell_Misc_3",
            "Cell_Misc_4",
            "Cell_Misc_5",
            "Account_Number",
            "Billing_Start_Date",
            "BillingAccountGUID",
            "ResourceManagerGUID"
            };

        /// <summary>
        /// These are constants, so each value is copied into calling code at compile time; if one
        /// changes here, consuming assemblies must be rebuilt to see it.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SiteGUID = "SiteGUID";
            public const string Site = "Site";
            public const string Organization = "Organization";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string Telephone_Number = "Telephone_Number";
            public const string Subscriber = "Subscriber";
            public const string Job_Description = "Job_Description";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string Cell_Misc_1 = "Cell_Misc_1";
            public const string Cell_Misc_2 = "Cell_Misc_2";
            public const string Cell_Misc_3 = "Cell_Misc_3";
            public const string Cell_Misc_4 = "Cell_Misc_4";
            public const string Cell_Misc_5 = "Cell_Misc_5";
            public const string Account_Number = "Account_Number";
            public const string Billing_Start_Date = "Billing_Start_Date";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string ResourceManagerGUID = "ResourceManagerGUID";
        }


    }
}
