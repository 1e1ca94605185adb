/*
 * Names the columns of the GlobalSearchBillingAccount view in two forms. SchemaDef gives each
 * column name as a compile-time constant. SchemaName returns the same names from instance methods
 * that can prefix them with the view name. Both classes hold only string literals and no state, so
 * their members can be used in any order and on any instance. Each column appears once in each
 * class, and nothing in the code links the two sets of literals, so they must be kept identical by
 * hand.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.GlobalSearchBillingAccount
{
    /// <summary>
    /// Constants are copied into any calling assembly when it is compiled, so callers only see a
    /// changed value after they are rebuilt. Each value is the bare column name, without the view
    /// prefix.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Same text as SchemaName.TableOrViewName() and as the prefix written into every
        /// SchemaName method; all of these must change together if the view is renamed.
        /// </summary>
        public const string TableOrViewName = "GlobalSearchBillingAccount";
        public const string FdGUID = "GUID";
        public const string FdSolrCategory = "SolrCategory";
        public const string FdBillingAddressGUID = "BillingAddressGUID";
        public const string FdCategoryGUID = "CategoryGUID";
        /// <summary>
        /// Column names keep the view's underscores while the constant names drop them, so
        /// FdPrimarySearchFieldAccountNumber holds PrimarySearchField_Account_Number.
        /// </summary>
        public const string FdPrimarySearchFieldAccountNumber = "PrimarySearchField_Account_Number";
        public const string FdSecondarySearchFieldMailDeliveryPreference = "SecondarySearchField_Mail_Delivery_Preference";
        public const string FdSecondarySearchFieldEMailDeliveryPreference = "SecondarySearchField_EMail_Delivery_Preference";
        public const string FdSecondarySearchFieldUserMiscellaneous1 = "SecondarySearchField_User_Miscellaneous_1";
        public const string FdSecondarySearchFieldUserMiscellaneous2 = "SecondarySearchField_User_Miscellaneous_2";
        public const string FdDateSearchFieldCreatedDate = "DateSearchField_Created_Date";
        public const string FdSecondarySearchFieldAddressLabel = "SecondarySearchField_Address_Label";
        public const string FdSecondarySearchFieldStreet = "SecondarySearchField_Street";
        public const string FdSecondarySearchFieldCity = "SecondarySearchField_City";
        public const string FdSecondarySearchFieldStateProvince = "SecondarySearchField_State_Province";
        public const string FdSecondarySearchFieldZipPostal = "SecondarySearchField_Zip_Postal";
        /// <summary>
        /// ZipPlus4 has no underscore between Zip and Plus4, unlike Zip_Postal above, so the column
        /// name cannot be derived from the constant name by a fixed rule.
        /// </summary>
        public const string FdSecondarySearchFieldZipPlus4 = "SecondarySearchField_ZipPlus4";
        public const string FdSecondarySearchFieldCountryRegion = "SecondarySearchField_Country_Region";
        public const string FdSecondarySearchFieldCategory = "SecondarySearchField_Category";
    }

    /// <summary>
    /// Instance methods that return the same column names as SchemaDef. An instance has no fields,
    /// so one instance can serve any number of calls.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the view name as its own literal on each call. It is not read from SchemaDef, so
        /// the two copies must be kept equal by hand.
        /// </summary>
        public string TableOrViewName()
        {
            return "GlobalSearchBillingAccount";
        }

        /// <summary>
        /// Returns the bare column name by default. With includeTableName true it prepends the view
        /// name and a dot, so FnGUID(true) gives GlobalSearchBillingAccount.GUID. No quoting or
        /// brackets are added in either case.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fdName = "GUID";
            // The prefix is a literal, not a call to TableOrViewName(). Renaming the view
            // therefore also means editing this string in each Fn method.
            if (includeTableName)
            {
                fdName = "GlobalSearchBillingAccount." + fdName;
            }
            return fdName;
        }

        public string FnSolrCategory(bool includeTableName = false)
        {
            string fdName = "SolrCategory";
            if (includeTableName)
            {
                fdName = "GlobalSearchBillingAccount." + fdName;
            }
            return fdName;
        }

        public string FnBillingAddressGUID(bool includeTableName = false)
        {
            string fdName = "BillingAddressGUID";
            if (includeTableName)
            {
                fdName = "GlobalSearchBillingAccount." + fdName;
            }
            return fdName;
        }

        public string FnCategoryGUID(bool includeTableName = false)
        {
            string fdName = "CategoryGUID";
            if (includeTableName)
            {
                fdName = "GlobalSearchBillingAccount." + fdName;
            }
            return fdName;
        }

        /// <summary>
        /// This is the only column with the PrimarySearchField prefix in this view;
        /// FnPrimarySearchFieldAccountNumber(true) yields
        /// GlobalSearchBillingAccount.PrimarySearchField_Account_Number.
        /// </summary>
        public string FnPrimarySearchFieldAccountNumber(bool includeTableName = false)
        {
            string fdName = "PrimarySearchField_Account_Number";
            if (includeTableName)
            {
                fdName = "GlobalSearchBillingAccount." + fdName;
            }
            return fdName;
        }

        public string FnSecondarySearchFieldMailDeliveryPreference(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_Mail_Delivery_Preference";
            if (includeTableName)
            {
                fdName = "GlobalSearchBillingAccount." + fdName;
            }
            return fdName;
        }

        public string FnSecondarySearchFieldEMailDeliveryPreference(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_EMail_Delivery_Preference";
            if (includeTableName)
            {
                fdName = "GlobalSearchBillingAccount." + fdName;
            }
            return fdName;
        }

        public string FnSecondarySearchFieldUserMiscellaneous1(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_User_Miscellaneous_1";
            if (includeTableName)
            {
                fdName = "GlobalSearchBillingAccount." + fdName;
            }
            return fdName;
        }

        public string FnSecondarySearchFieldUserMiscellaneous2(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_User_Miscellaneous_2";
            if (includeTableName)
            {
                fdName = "GlobalSearchBillingAccount." + fdName;
            }
            return fdName;
        }

        /// <summary>
        /// With the prefix requested this returns
        /// GlobalSearchBillingAccount.DateSearchField_Created_Date, the one DateSearchField column
        /// in the class.
        /// </summary>
        public string FnDateSearchFieldCreatedDate(bool includeTableName = false)
        {
            string fdName = "DateSearchField_Created_Date";
            if (includeTableName)
            {
                fdName = "GlobalSearchBillingAccount." + fdName;
            }
            return fdName;
        }

        public string FnSecondarySearchFieldAddressLabel(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_Address_Label";
            if (includeTableName)
            {
                fdName = "GlobalSearchBillingAccount." + fdName;
            }
            return fdName;
        }

        public string FnSecondarySearchFieldStreet(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_Street";
            if (includeTableName)
            {
                fdName = "GlobalSearchBillingAccount." + fdName;
            }
            return fdName;
        }

        public string FnSecondarySearchFieldCity(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_City";
            if (includeTableName)
            {
                fdName = "GlobalSearchBillingAccount." + fdName;
            }
            return fdName;
        }

        public string FnSecondarySearchFieldStateProvince(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_State_Province";
            if (includeTableName)
            {
                fdName = "GlobalSearchBillingAccount." + fdName;
            }
            return fdName;
        }

        public string FnSecondarySearchFieldZipPostal(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_Zip_Postal";
            if (includeTableName)
            {
                fdName = "GlobalSearchBillingAccount." + fdName;
            }
            return fdName;
        }

        /// <summary>
        /// Both the method name and the column read ZipPlus4 without an underscore, unlike the
        /// Zip_Postal column returned by the method above.
        /// </summary>
        public string FnSecondarySearchFieldZipPlus4(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_ZipPlus4";
            if (includeTableName)
            {
                fdName = "GlobalSearchBillingAccount." + fdName;
            }
            return fdName;
        }

        public string FnSecondarySearchFieldCountryRegion(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_Country_Region";
            if (includeTableName)
            {
                fdName = "GlobalSearchBillingAccount." + fdName;
            }
            return fdName;
        }

        /// <summary>
        /// Each Fn method mirrors one SchemaDef constant, and SchemaName has no method that lists
        /// every column. A new column therefore needs both a constant and a method of its own.
        /// </summary>
        public string FnSecondarySearchFieldCategory(bool includeTableName = false)
        {
            string fdName = "SecondarySearchField_Category";
            if (includeTableName)
            {
                fdName = "GlobalSearchBillingAccount." + fdName;
            }
            return fdName;
        }

    }
}
