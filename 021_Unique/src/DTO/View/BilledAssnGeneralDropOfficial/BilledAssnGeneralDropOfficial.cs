/*
 * Describes the BilledAssnGeneralDropOfficial view both as names and as a row type. SchemaDef and
 * SchemaName give the 21 column names, as constants or as strings that can be qualified with the
 * view name, in the same form as the BilledAssnGeneralDrop classes. DTOBasic is the row shape,
 * with each property bound to one of those columns by a Column attribute and a Reflection.Column
 * attribute that carry the same string. Query sets CommonQuery's type argument to DTOBasic. A
 * column change therefore touches the constant, the method and the property together.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Reflection = Unique.Utilities.DTO.Reflection;
using System;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.View.BilledAssnGeneralDropOfficial
{
    /// <summary>
    /// Constants for this view. Their values match SchemaDef in the BilledAssnGeneralDrop namespace
    /// except for the view name, so only that constant tells the two apart.
    /// </summary>
    public class SchemaDef
    {
		/// <summary>
		/// Same string as the TableName and Reflection.TableOrView attributes on DTOBasic below.
		/// The three are separate literals and must be changed together.
		/// </summary>
		public const string TableOrViewName = "BilledAssnGeneralDropOfficial";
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
    /// Same pattern as the other SchemaName classes: no fields, and each Fn method returns the bare
    /// column name or, when includeTableName is true, the name prefixed with
    /// "BilledAssnGeneralDropOfficial.".
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "BilledAssnGeneralDropOfficial";
        }

        /// <summary>
        /// Example: FnBillingAccountGUID(true) gives
        /// "BilledAssnGeneralDropOfficial.BillingAccountGUID", while the default call gives
        /// "BillingAccountGUID".
        /// </summary>
        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            string fieldName = "BillingAccountGUID";
            if (includeTableName)
            {
                // The prefix is a literal repeated in each method, not read from
                // TableOrViewName().
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }

        public string FnSiteGUID(bool includeTableName = false)
        {
            string fieldName = "SiteGUID";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }

        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string fieldName = "OrganizationGUID";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }

        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string fieldName = "SubscriberGUID";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAccountNumber(bool includeTableName = false)
        {
            string fieldName = "Account_Number";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }

        public string FnSubscriberName(bool includeTableName = false)
        {
            string fieldName = "Subscriber_Name";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }

        public string FnOrganization(bool includeTableName = false)
        {
            string fieldName = "Organization";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAllowCallCharges(bool includeTableName = false)
        {
            string fieldName = "Allow_Call_Charges";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAllowOneTimeCharges(bool includeTableName = false)
        {
            string fieldName = "Allow_One_Time_Charges";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAllowRecurringCharges(bool includeTableName = false)
        {
            string fieldName = "Allow_Recurring_Charges";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }

        public string FnOfficial(bool includeTableName = false)
        {
            // Names the column that DTOBasic.Official maps to as a byte. This method deals only in
            // the name, not in any value.
            string fieldName = "Official";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc01(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_01";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc02(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_02";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc03(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_03";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc04(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_04";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc05(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_05";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc06(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_06";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc07(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_07";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc08(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_08";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc09(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_09";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }

        public string FnAcctMisc10(bool includeTableName = false)
        {
            string fieldName = "Acct_Misc_10";
            if (includeTableName)
            {
                fieldName = "BilledAssnGeneralDropOfficial." + fieldName;
            }

            return fieldName;
        }
    }

    /// <summary>
    /// One row of the view. ExplicitColumns tells NPoco to map only properties that carry a Column
    /// attribute, and each of the 21 properties here has one, so a new property without the
    /// attribute is ignored by that mapping. Every property is a value type or a string.
    /// </summary>
    [Serializable]
    [Reflection.TableOrView("BilledAssnGeneralDropOfficial")]
    [TableName("BilledAssnGeneralDropOfficial"), ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// A plain Guid, unlike the three nullable GUIDs below, so it cannot hold null. A new
        /// instance starts at default(Guid), and the others start at null.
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
        /// Property names drop the underscores, and the attribute strings keep the database
        /// spelling. Both attributes on a property must name the same column.
        /// </summary>
        [Column("Account_Number"), Reflection.Column("Account_Number")]
        public string AccountNumber { get; set; }

        [Column("Subscriber_Name"), Reflection.Column("Subscriber_Name")]
        public string SubscriberName { get; set; }

        [Column("Organization"), Reflection.Column("Organization")]
        public string Organization { get; set; }

        /// <summary>
        /// Non-nullable bools: a new instance holds false, and the property has no state for null.
        /// </summary>
        [Column("Allow_Call_Charges"), Reflection.Column("Allow_Call_Charges")]
        public Boolean AllowCallCharges { get; set; }

        [Column("Allow_One_Time_Charges"), Reflection.Column("Allow_One_Time_Charges")]
        public Boolean AllowOneTimeCharges { get; set; }

        [Column("Allow_Recurring_Charges"), Reflection.Column("Allow_Recurring_Charges")]
        public Boolean AllowRecurringCharges { get; set; }

        /// <summary>
        /// Held as a byte, so it ranges 0 to 255 and starts at 0 on a new instance.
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
        /// MemberwiseClone makes a shallow copy. Every property is a value type or an immutable
        /// string, so changing a property on the copy leaves the original untouched. Adding a
        /// mutable reference-type property would make the two objects share that value.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
	
	/// <summary>
	/// Has no members of its own, so all its behaviour comes from CommonQuery with DTOBasic as the
	/// row type.
	/// </summary>
	public class Query: CommonQuery<DTOBasic>
    {
    }
}
