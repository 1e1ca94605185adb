/*
 * Names the OrganizationPathWithAccountAssoc table and its 16 columns, with Fields and Field
 * holding the same strings in the same order.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OrganizationPathWithAccountAssoc
    {
        public const string TableName = "OrganizationPathWithAccountAssoc";
        /// <summary>
        /// Shares most names with OrgDatum but lacks ParentGUID, CommandingOfficerGUID and
        /// ResourceManagerGUID, and adds Account_Number and Telephone_Control_Officer_Group. Its
        /// order also differs, so OrgDatum positions do not carry over.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "Organization_Name", "Organization_Path", "Abbreviation", "Code", "Account_Number", "Telephone_Control_Officer_Group", "Organization_Level", "Sort_Position", "Org_Misc_1", "Org_Misc_2", "Org_Misc_3", "Org_Misc_4", "Org_Misc_5", "Billing_Rollup", "Inactive" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string Organization_Name = "Organization_Name";
			public const string Organization_Path = "Organization_Path";
			public const string Abbreviation = "Abbreviation";
			public const string Code = "Code";
			public const string Account_Number = "Account_Number";
			public const string Telephone_Control_Officer_Group = "Telephone_Control_Officer_Group";
			public const string Organization_Level = "Organization_Level";
			public const string Sort_Position = "Sort_Position";
			public const string Org_Misc_1 = "Org_Misc_1";
			public const string Org_Misc_2 = "Org_Misc_2";
			public const string Org_Misc_3 = "Org_Misc_3";
			public const string Org_Misc_4 = "Org_Misc_4";
			public const string Org_Misc_5 = "Org_Misc_5";
			public const string Billing_Rollup = "Billing_Rollup";
			public const string Inactive = "Inactive";
		}
    }
}
