/*
 * Names the OrganizationPathWithAccounts table and its nine columns.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// The class name is singular, OrganizationPathWithAccount, while TableName is plural.
    /// </summary>
    public static class OrganizationPathWithAccount
    {
        public const string TableName = "OrganizationPathWithAccounts";
        /// <summary>
        /// These are the same entries as OrganizationAccountDropdownView, plus TCO at index 4
        /// counting from zero.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "Organization_Name", "Organization_Path", "Account_Number", "TCO", "Organization_Code", "Organization_Abbreviation", "BillingAccountGUID", "Inactive" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string Organization_Name = "Organization_Name";
			public const string Organization_Path = "Organization_Path";
			public const string Account_Number = "Account_Number";
			public const string TCO = "TCO";
			public const string Organization_Code = "Organization_Code";
			public const string Organization_Abbreviation = "Organization_Abbreviation";
			public const string BillingAccountGUID = "BillingAccountGUID";
			public const string Inactive = "Inactive";
		}
    }
}
