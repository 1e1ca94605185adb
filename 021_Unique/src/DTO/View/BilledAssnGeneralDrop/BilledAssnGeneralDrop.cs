/*
 * Gives the column names of the BilledAssnGeneralDrop view as plain strings for code that builds
 * queries by hand. SchemaDef holds them as compile-time constants, which can go wherever C# needs
 * a constant, such as attribute arguments or switch labels. SchemaName returns the same strings
 * from instance methods, either bare or prefixed with the view name. The two classes share no
 * state and neither reads the other, so a column rename has to be made in both by hand. Calls can
 * come in any order and need no setup.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Reflection = Unique.Utilities.DTO.Reflection;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.View.BilledAssnGeneralDrop
{
    /// <summary>
    /// One const string per column of the view, 21 in all, plus the view name. Being const, each
    /// value is copied into the calling assembly when it is compiled, so callers in other
    /// assemblies see a changed value only after they are rebuilt.
    /// </summary>
    public class SchemaDef
    {
		/// <summary>
		/// The Fd constants below hold the database spelling, underscores included, while the
		/// constant names drop the underscores, e.g. FdAccountNumber is "Account_Number".
		/// </summary>
		public const string TableOrViewName = "BilledAssnGeneralDrop";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdAccountNumber = "Account_Number";
        public const string FdSubscriberName = "Subscriber_Name";
        public const string FdOrganization = "Organization";
        public const string FdAllowCallCharges = "Allow_Call_Charges";
        public const string FdAllowOneTimeCharges = "Allow_One_Time_Charges";
        public const string FdAllowRecurringCharges = "Allow_Recurring_Charges";
        public const string FdOfficial = "Official";
        /// <summary>
        /// The ten misc columns use two-digit numbers, 01 through 10, so "Acct_Misc_10" and
        /// "Acct_Misc_01" sort in numeric order as strings.
        /// </summary>
        public const string FdAcctMisc01 = "Acct_Misc_01";
        public const string FdAcctMisc02 = "Acct_Misc_02";
        public const string FdAcctMisc03 = "Acct_Misc_03";
        public const string FdAcctMisc04 = "Acct_Misc_04";
        public const string FdAcctMisc05 = "Acct_Misc_05";
        public const string FdAcctMisc06 = "Acct_Misc_06";
        public const string FdAcctMisc07 = "Acct_Misc_07";
        public const string FdAcctMisc08 = "Acct_Misc_08";
        public const string FdAcctMisc09 = "Acct_Misc_09";
        public const string FdAcctMisc10 = "Acct_Misc_10";
	}
	
    /// <summary>
    /// Holds no fields, so every instance returns identical strings and a caller can create one
    /// wherever it needs a name. Each Fn method follows one pattern: the bare column name by
    /// default, or the view name, a dot and the column name when includeTableName is true.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns its own literal instead of reading SchemaDef.TableOrViewName, so the two must be
        /// kept equal by hand.
        /// </summary>
        public string TableOrViewName()
        {
            return "BilledAssnGeneralDrop";
        }

        /// <summary>
        /// Example: FnBillingAccountGUID() gives "BillingAccountGUID" and
        /// FnBillingAccountGUID(true) gives "BilledAssnGeneralDrop.BillingAccountGUID". No quotes
        /// or brackets are added around either part.
        /// </summary>
        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            string fieldName = "BillingAccountGUID";
            if (includeTableName)
            {
                // The prefix is a literal repeated in every method, not taken from
                // TableOrViewName(), so renaming the view means editing each of the 21 methods.
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }

        public string FnSiteGUID(bool includeTableName = false)
        {
            string fieldName = "SiteGUID";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }

        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string fieldName = "OrganizationGUID";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }

        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string fieldName = "SubscriberGUID";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }

        public string FnAccountNumber(bool includeTableName = false)
        {
            string fieldName = "Account_Number";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }

        public string FnSubscriberName(bool includeTableName = false)
        {
            // Returns the underscored database spelling, "Subscriber_Name", or
            // "BilledAssnGeneralDrop.Subscriber_Name" when qualified, not the property-style name.
            string fieldName = "Subscriber_Name";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }

        public string FnOrganization(bool includeTableName = false)
        {
            string fieldName = "Organization";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }

        public string FnAllowCallCharges(bool includeTableName = false)
        {
            string fieldName = "Allow_Call_Charges";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }

        public string FnAllowOneTimeCharges(bool includeTableName = false)
        {
            string fieldName = "Allow_One_Time_Charges";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }

        public string FnAllowRecurringCharges(bool includeTableName = false)
        {
            string fieldName = "Allow_Recurring_Charges";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }

        public string FnOfficial(bool includeTableName = false)
        {
            // Official is named here like any other column. Nothing in this class filters on its
            // value.
            string fieldName = "Official";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc01(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_01";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc02(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_02";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc03(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_03";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc04(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_04";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc05(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_05";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc06(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_06";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc07(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_07";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc08(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_08";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc09(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_09";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }

        /// <summary>
        /// Last of the ten misc columns. Another column would need a constant in SchemaDef and a
        /// method here written the same way.
        /// </summary>
        public string FnAcctMisc10(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_10";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDrop." + fieldName;
            }

            return fieldName;
        }
    }
}
