/*
 * Names the organization table and its 17 columns, kept as an ordered array and as constants with
 * the same text.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OrgDatum
    {
        /// <summary>
        /// The table is "OrgData" while the class is OrgDatum, so a text search for one does not
        /// find the other.
        /// </summary>
        public const string TableName = "OrgData";
        /// <summary>
        /// Org_Misc_1 to Org_Misc_5 are numbered 1 through 5 with no gap. The same five names, with
        /// Billing_Rollup and Inactive, recur in OrganizationPathWithAccountAssoc.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "ParentGUID", "Organization_Level", "Code", "Organization_Name", "Organization_Path", "Abbreviation", "Sort_Position", "Org_Misc_1", "Org_Misc_2", "Org_Misc_3", "Org_Misc_4", "Org_Misc_5", "CommandingOfficerGUID", "ResourceManagerGUID", "Billing_Rollup", "Inactive" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string ParentGUID = "ParentGUID";
			public const string Organization_Level = "Organization_Level";
			public const string Code = "Code";
			public const string Organization_Name = "Organization_Name";
			public const string Organization_Path = "Organization_Path";
			public const string Abbreviation = "Abbreviation";
			public const string Sort_Position = "Sort_Position";
			public const string Org_Misc_1 = "Org_Misc_1";
			public const string Org_Misc_2 = "Org_Misc_2";
			public const string Org_Misc_3 = "Org_Misc_3";
			public const string Org_Misc_4 = "Org_Misc_4";
			public const string Org_Misc_5 = "Org_Misc_5";
			public const string CommandingOfficerGUID = "CommandingOfficerGUID";
			public const string ResourceManagerGUID = "ResourceManagerGUID";
			public const string Billing_Rollup = "Billing_Rollup";
			public const string Inactive = "Inactive";
		}
    }
}
