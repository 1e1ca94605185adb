/*
 * Names the OfficeHuntGroup table and its five columns.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OfficeHuntGroup
    {
        public const string TableName = "OfficeHuntGroup";
        /// <summary>
        /// Office_Hunt_Name here is the same column name that OfficeHuntGroupMemberList carries.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "SiteGUID", "SwitchGUID", "Office_Hunt_Name", "Description" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string SiteGUID = "SiteGUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Office_Hunt_Name = "Office_Hunt_Name";
			public const string Description = "Description";
		}
    }
}
