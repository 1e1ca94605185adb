/*
 * Names the OperatorRegion table and its three columns, GUID, Region and Region_Code, each also a
 * Field constant.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OperatorRegion
    {
        public const string TableName = "OperatorRegion";
        public static readonly String[] Fields =  {"GUID", "Region", "Region_Code" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string Region = "Region";
			public const string Region_Code = "Region_Code";
		}
    }
}
