/*
 * Names the OperatorCountry table and its two columns, GUID and Country, as an array and as
 * constants.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OperatorCountry
    {
        public const string TableName = "OperatorCountry";
        public static readonly String[] Fields =  {"GUID", "Country" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string Country = "Country";
		}
    }
}
