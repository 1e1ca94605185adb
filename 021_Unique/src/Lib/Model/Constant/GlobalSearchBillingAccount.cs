/*
 * Names the billing-account search table and its 18 columns as string constants. Fields collects
 * each nested Field constant once, in declaration order. Each constant's value is its identifier,
 * produced by nameof. Besides GUID, SolrCategory, two GUID-suffixed columns and the
 * SecondarySearchField_ columns, it has one PrimarySearchField_ column and one DateSearchField_
 * column.
 */
namespace Unique.Lib.Model.Constant {
    public static class GlobalSearchBillingAccount  {
        /// <summary>
        /// A plain literal equal to the class name, not tied to it. As a const, its value is copied
        /// into callers at compile time.
        /// </summary>
        public const string TableName = "GlobalSearchBillingAccount";

        /// <summary>
        /// Holds 18 entries: GUID at index 0, the account-number primary column at index 4, and
        /// SecondarySearchField_Category at index 17.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            Field.GUID
            , Field.SolrCategory
            , Field.BillingAddressGUID
            , Field.CategoryGUID
            , Field.PrimarySearchField_Account_Number
            , Field.SecondarySearchField_Mail_Delivery_Preference
            , Field.SecondarySearchField_EMail_Delivery_Preference
            , Field.SecondarySearchField_User_Miscellaneous_1
            , Field.SecondarySearchField_User_Miscellaneous_2
            , Field.DateSearchField_Created_Date
            , Field.SecondarySearchField_Address_Label
            , Field.SecondarySearchField_Street
            , Field.SecondarySearchField_City
            , Field.SecondarySearchField_State_Province
            , Field.SecondarySearchField_Zip_Postal
            , Field.SecondarySearchField_ZipPlus4
            , Field.SecondarySearchField_Country_Region
            , Field.SecondarySearchField_Category
        };

        public static class Field {
            public const string GUID = nameof(GUID);
            public const string SolrCategory = nameof(SolrCategory);
            public const string BillingAddressGUID = nameof(BillingAddressGUID);
            public const string CategoryGUID = nameof(CategoryGUID);
            public const string PrimarySearchField_Account_Number = nameof(PrimarySearchField_Account_Number);
            public const string SecondarySearchField_Mail_Delivery_Preference = nameof(SecondarySearchField_Mail_Delivery_Preference);
            public const string SecondarySearchField_EMail_Delivery_Preference = nameof(SecondarySearchField_EMail_Delivery_Preference);
            public const string SecondarySearchField_User_Miscellaneous_1 = nameof(SecondarySearchField_User_Miscellaneous_1);
            public const string SecondarySearchField_User_Miscellaneous_2 = nameof(SecondarySearchField_User_Miscellaneous_2);
            /// <summary>
            /// The only DateSearchField_ constant here. It sits between the user miscellaneous
            /// columns and the address columns, at index 9 of Fields, rather than at either end of
            /// the list.
            /// </summary>
            public const string DateSearchField_Created_Date = nameof(DateSearchField_Created_Date);
            public const string SecondarySearchField_Address_Label = nameof(SecondarySearchField_Address_Label);
            public const string SecondarySearchField_Street = nameof(SecondarySearchField_Street);
            public const string SecondarySearchField_City = nameof(SecondarySearchField_City);
            public const string SecondarySearchField_State_Province = nameof(SecondarySearchField_State_Province);
            public const string SecondarySearchField_Zip_Postal = nameof(SecondarySearchField_Zip_Postal);
            /// <summary>
            /// ZipPlus4 has no underscores between its parts, unlike Zip_Postal just above it.
            /// Since nameof copies the identifier, the column string keeps that exact spelling.
            /// </summary>
            public const string SecondarySearchField_ZipPlus4 = nameof(SecondarySearchField_ZipPlus4);
            public const string SecondarySearchField_Country_Region = nameof(SecondarySearchField_Country_Region);
            public const string SecondarySearchField_Category = nameof(SecondarySearchField_Category);
        }
    }
}
