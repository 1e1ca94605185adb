/*
 * Names and maps the BilledAssnGeneralDropUnofficial view. SchemaName returns its 21 column names,
 * either bare or prefixed with the view name. DTOBasic is the row type, bound to the same columns
 * through Column and Reflection.Column attributes. Query sets CommonQuery's type argument to
 * DTOBasic. SchemaName, DTOBasic and Query share their names with the classes in the Official
 * namespace, so a file that imports both namespaces must qualify them to avoid ambiguity.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Reflection = Unique.Utilities.DTO.Reflection;
using System;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.View.BilledAssnGeneralDropUnofficial
{
    /// <summary>
    /// Holds no fields, so any instance gives the same results. Each Fn method returns the column
    /// name, or "BilledAssnGeneralDropUnofficial." followed by it when includeTableName is true.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            // Same literal as the TableName and Reflection.TableOrView attributes on DTOBasic
            // below. These are separate strings, so a view rename has to change all of them.
            return "BilledAssnGeneralDropUnofficial";
        }

        /// <summary>
        /// Example: FnBillingAccountGUID() gives "BillingAccountGUID" and
        /// FnBillingAccountGUID(true) gives "BilledAssnGeneralDropUnofficial.BillingAccountGUID".
        /// </summary>
        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            string fieldName = "BillingAccountGUID";
            if (includeTableName)
            {
                // The prefix is typed out in each method rather than taken from TableOrViewName(),
                // so each one must be edited if the view is renamed.
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }

        public string FnSiteGUID(bool includeTableName = false)
        {
            string fieldName = "SiteGUID";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }

        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string fieldName = "OrganizationGUID";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }

        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string fieldName = "SubscriberGUID";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAccountNumber(bool includeTableName = false)
        {
            string fieldName = "Account_Number";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }

        public string FnSubscriberName(bool includeTableName = false)
        {
            string fieldName = "Subscriber_Name";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }

        public string FnOrganization(bool includeTableName = false)
        {
            string fieldName = "Organization";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAllowCallCharges(bool includeTableName = false)
        {
            string fieldName = "Allow_Call_Charges";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAllowOneTimeCharges(bool includeTableName = false)
        {
            string fieldName = "Allow_One_Time_Charges";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAllowRecurringCharges(bool includeTableName = false)
        {
            string fieldName = "Allow_Recurring_Charges";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }

        public string FnOfficial(bool includeTableName = false)
        {
            // Names the column that DTOBasic.Official maps as a byte. The method carries no value
            // and applies no filter.
            string fieldName = "Official";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc01(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_01";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc02(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_02";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc03(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_03";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc04(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_04";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc05(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_05";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc06(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_06";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc07(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_07";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc08(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_08";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc09(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_09";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc10(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_10";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropUnofficial." + fieldName;
            }

            return fieldName;
        }
    }

    /// <summary>
    /// One row of the view, with the same 21 properties, types and column strings as the Official
    /// DTOBasic. Under ExplicitColumns, NPoco maps only properties that carry a Column attribute,
    /// so a new property needs one to be read or written by that mapping.
    /// </summary>
    [Serializable]
    [Reflection.TableOrView("BilledAssnGeneralDropUnofficial")]
    [TableName("BilledAssnGeneralDropUnofficial"), ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// The only non-nullable GUID, starting at default(Guid). SiteGUID, OrganizationGUID and
        /// SubscriberGUID are nullable and start at null.
        /// </summary>
        [Column("BillingAccountGUID"), Reflection.Column("BillingAccountGUID")]
        public Guid BillingAccountGUID { get; set; }

        [Column("SiteGUID"), Reflection.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        [Column("OrganizationGUID"), Reflection.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        [Column("SubscriberGUID"), Reflection.Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }

        /// <summary>
        /// The property is AccountNumber, and the attribute strings keep the database spelling
        /// "Account_Number". Both attributes must name the same column.
        /// </summary>
        [Column("Account_Number"), Reflection.Column("Account_Number")]
        public string AccountNumber { get; set; }

        [Column("Subscriber_Name"), Reflection.Column("Subscriber_Name")]
        public string SubscriberName { get; set; }

        [Column("Organization"), Reflection.Column("Organization")]
        public string Organization { get; set; }

        /// <summary>
        /// Plain bools, false on a new instance, with no null state.
        /// </summary>
        [Column("Allow_Call_Charges"), Reflection.Column("Allow_Call_Charges")]
        public Boolean AllowCallCharges { get; set; }

        [Column("Allow_One_Time_Charges"), Reflection.Column("Allow_One_Time_Charges")]
        public Boolean AllowOneTimeCharges { get; set; }

        [Column("Allow_Recurring_Charges"), Reflection.Column("Allow_Recurring_Charges")]
        public Boolean AllowRecurringCharges { get; set; }

        /// <summary>
        /// A byte, so values run from 0 to 255. It starts at 0 on a new instance.
        /// </summary>
        [Column("Official"), Reflection.Column("Official")]
        public byte Official { get; set; }

        [Column("Acct_Misc_01"), Reflection.Column("Acct_Misc_01")]
        public string AcctMisc01 { get; set; }

        [Column("Acct_Misc_02"), Reflection.Column("Acct_Misc_02")]
        public string AcctMisc02 { get; set; }

        [Column("Acct_Misc_03"), Reflection.Column("Acct_Misc_03")]
        public string AcctMisc03 { get; set; }

        [Column("Acct_Misc_04"), Reflection.Column("Acct_Misc_04")]
        public string AcctMisc04 { get; set; }

        [Column("Acct_Misc_05"), Reflection.Column("Acct_Misc_05")]
        public string AcctMisc05 { get; set; }

        [Column("Acct_Misc_06"), Reflection.Column("Acct_Misc_06")]
        public string AcctMisc06 { get; set; }

        [Column("Acct_Misc_07"), Reflection.Column("Acct_Misc_07")]
        public string AcctMisc07 { get; set; }

        [Column("Acct_Misc_08"), Reflection.Column("Acct_Misc_08")]
        public string AcctMisc08 { get; set; }

        [Column("Acct_Misc_09"), Reflection.Column("Acct_Misc_09")]
        public string AcctMisc09 { get; set; }

        [Column("Acct_Misc_10"), Reflection.Column("Acct_Misc_10")]
        public string AcctMisc10 { get; set; }

        /// <summary>
        /// Shallow copy through MemberwiseClone. Because all properties are value types or
        /// immutable strings, the copy can be changed without affecting the source. A mutable
        /// reference-type property added later would be shared by both objects.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
	
	/// <summary>
	/// Empty body: everything comes from CommonQuery with this namespace's DTOBasic as the row
	/// type.
	/// </summary>
	public class Query: CommonQuery<DTOBasic>
    {
    }
}
