/*
 * Names the OrgLevel table and its three columns; OrganizationSearch spells similar names as
 * Level_Number and Level_Name.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OrgLevel
    {
        public const string TableName = "OrgLevel";
        public static readonly String[] Fields =  {"GUID", "LevelNumber", "LevelName" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string LevelNumber = "LevelNumber";
			public const string LevelName = "LevelName";
		}
    }
}
