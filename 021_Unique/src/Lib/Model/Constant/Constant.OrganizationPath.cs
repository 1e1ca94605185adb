/*
 * Names the OrganizationPath table and its three columns.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OrganizationPath
    {
        public const string TableName = "OrganizationPath";
        /// <summary>
        /// The path column is Organization_Get_Path here, not the Organization_Path used by the
        /// other organization tables.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "Organization_Name", "Organization_Get_Path" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string Organization_Name = "Organization_Name";
			public const string Organization_Get_Path = "Organization_Get_Path";
		}
    }
}
