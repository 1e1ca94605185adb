/*
 * Names the OrganizationAccountDropdownView table and its eight columns, each as an array entry
 * and as a constant.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OrganizationAccountDropdownView
    {
        public const string TableName = "OrganizationAccountDropdownView";
        /// <summary>
        /// These are the OrganizationPathWithAccount columns in the same order minus TCO, so the
        /// two arrays differ only at that entry.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "Organization_Name", "Organization_Path", "Account_Number", "Organization_Code", "Organization_Abbreviation", "BillingAccountGUID", "Inactive" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string Organization_Name = "Organization_Name";
			public const string Organization_Path = "Organization_Path";
			public const string Account_Number = "Account_Number";
			public const string Organization_Code = "Organization_Code";
			public const string Organization_Abbreviation = "Organization_Abbreviation";
			public const string BillingAccountGUID = "BillingAccountGUID";
			public const string Inactive = "Inactive";
		}
    }
}
