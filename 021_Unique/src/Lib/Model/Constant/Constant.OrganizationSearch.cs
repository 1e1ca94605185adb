/*
 * Names the OrganizationSearch table and its 11 columns, as the ordered array and as Field
 * constants.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OrganizationSearch
    {
        public const string TableName = "OrganizationSearch";
        /// <summary>
        /// Alongside ParentGUID, it carries Parent_Name and Parent_Level_Number. It writes level
        /// names with underscores, Level_Name and Level_Number, where OrgLevel uses LevelName and
        /// LevelNumber.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "ParentGUID", "Parent_Name", "Level_Name", "Code", "Organization_Name", "Abbreviation", "Level_Number", "Parent_Level_Number", "Sort_Position", "Inactive" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string ParentGUID = "ParentGUID";
			public const string Parent_Name = "Parent_Name";
			public const string Level_Name = "Level_Name";
			public const string Code = "Code";
			public const string Organization_Name = "Organization_Name";
			public const string Abbreviation = "Abbreviation";
			public const string Level_Number = "Level_Number";
			public const string Parent_Level_Number = "Parent_Level_Number";
			public const string Sort_Position = "Sort_Position";
			public const string Inactive = "Inactive";
		}
    }
}
