/*
 * Names the GlobalSearchAuthorizationCode table and its twenty-seven columns. Fields fixes the
 * order, and the nested Field class gives one constant per column with the same value and order.
 * Ten plain columns come first: GUID, SolrCategory and eight other GUID or Guid keys. They are
 * followed by one PrimarySearchField_ column, one DateSearchField_ column and fifteen
 * SecondarySearchField_ columns.
 */
namespace Unique.Lib.Model.Constant
{
    public static class GlobalSearchAuthorizationCode
    {
        public const string TableName = "GlobalSearchAuthorizationCode";

        /// <summary>
        /// GUID, SolrCategory, SwitchGUID and SecondarySearchField_Switch_Name also appear in
        /// GlobalSearchAS5300, but Switch_Name is at index 18 here and 3 there, and here Last_Name
        /// (21) comes before First_Name (22), the reverse of AS5300.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            "GUID",
            "SolrCategory",
            "SwitchGUID",
            "BillingAccountGUID",
            "OrganizationGUID",
            "SubscriberGUID",
            "ClassOfServiceGUID",
            "ClassOfRestrictionGUID",
            "SwitchCOSGuid",
            "SwitchCORGuid",
            "PrimarySearchField_Authorization_Code",
            "SecondarySearchField_Months_Before_Reuse",
            "DateSearchField_Expiration_Date",
            "SecondarySearchField_Miscellaneous_1",
            "SecondarySearchField_Miscellaneous_2",
            "SecondarySearchField_Miscellaneous_3",
            "SecondarySearchField_Miscellaneous_4",
            "SecondarySearchField_Miscellaneous_5",
            "SecondarySearchField_Switch_Name",
            "SecondarySearchField_Account_Number",
            "SecondarySearchField_Organization_Name",
            "SecondarySearchField_Last_Name",
            "SecondarySearchField_First_Name",
            "SecondarySearchField_Class_Of_Service_Name",
            "SecondarySearchField_Class_Of_Restriction_Name",
            "SecondarySearchField_Class_Of_Service",
            "SecondarySearchField_Class_Of_Restriction"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SolrCategory = "SolrCategory";
            public const string SwitchGUID = "SwitchGUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string ClassOfServiceGUID = "ClassOfServiceGUID";
            public const string ClassOfRestrictionGUID = "ClassOfRestrictionGUID";
            /// <summary>
            /// SwitchCOSGuid and SwitchCORGuid end in Guid, not GUID like the other key columns,
            /// and their string values keep that casing.
            /// </summary>
            public const string SwitchCOSGuid = "SwitchCOSGuid";
            public const string SwitchCORGuid = "SwitchCORGuid";
            public const string PrimarySearchField_Authorization_Code = "PrimarySearchField_Authorization_Code";
            public const string SecondarySearchField_Months_Before_Reuse = "SecondarySearchField_Months_Before_Reuse";
            /// <summary>
            /// DateSearchField_Expiration_Date is the only column with the DateSearchField_ prefix
            /// in either global search class.
            /// </summary>
            public const string DateSearchField_Expiration_Date = "DateSearchField_Expiration_Date";
            public const string SecondarySearchField_Miscellaneous_1 = "SecondarySearchField_Miscellaneous_1";
            public const string SecondarySearchField_Miscellaneous_2 = "SecondarySearchField_Miscellaneous_2";
            public const string SecondarySearchField_Miscellaneous_3 = "SecondarySearchField_Miscellaneous_3";
            public const string SecondarySearchField_Miscellaneous_4 = "SecondarySearchField_Miscellaneous_4";
            public const string SecondarySearchField_Miscellaneous_5 = "SecondarySearchField_Miscellaneous_5";
            public const string SecondarySearchField_Switch_Name = "SecondarySearchField_Switch_Name";
            public const string SecondarySearchField_Account_Number = "SecondarySearchField_Account_Number";
            public const string SecondarySearchField_Organization_Name = "SecondarySearchField_Organization_Name";
            public const string SecondarySearchField_Last_Name = "SecondarySearchField_Last_Name";
            public const string SecondarySearchField_First_Name = "SecondarySearchField_First_Name";
            /// <summary>
            /// ClassOfServiceGUID, SwitchCOSGuid, SecondarySearchField_Class_Of_Service_Name and
            /// SecondarySearchField_Class_Of_Service are four separate column names, and
            /// restriction has the same four-way split.
            /// </summary>
            public const string SecondarySearchField_Class_Of_Service_Name = "SecondarySearchField_Class_Of_Service_Name";
            public const string SecondarySearchField_Class_Of_Restriction_Name = "SecondarySearchField_Class_Of_Restriction_Name";
            public const string SecondarySearchField_Class_Of_Service = "SecondarySearchField_Class_Of_Service";
            public const string SecondarySearchField_Class_Of_Restriction = "SecondarySearchField_Class_Of_Restriction";
        }
    }
}
