/*
 * Names the OperatorDSNList table and its 15 columns, both as the ordered Fields array and as
 * Field constants.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OperatorDSNList
    {
        public const string TableName = "OperatorDSNList";
        /// <summary>
        /// Mirrors OperatorDSN.Fields entry for entry, except that State, Country and Region
        /// replace that table's StateGUID, CountryGUID and RegionGUID. Both arrays therefore have
        /// the same length and order.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "DSN_Listing", "Keyword", "City", "State", "Commercial_Exchange", "DSN_Telephone", "DSN_Operator_Number", "Country", "Is_4_Wire", "Publish_Listing", "Protected_Record", "Per_Minute_Rate", "Region", "Notes" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string DSN_Listing = "DSN_Listing";
			public const string Keyword = "Keyword";
			public const string City = "City";
			/// <summary>
			/// State is also a column name in OperatorState, as Region is in OperatorRegion and
			/// Country in OperatorCountry.
			/// </summary>
			public const string State = "State";
			public const string Commercial_Exchange = "Commercial_Exchange";
			public const string DSN_Telephone = "DSN_Telephone";
			public const string DSN_Operator_Number = "DSN_Operator_Number";
			public const string Country = "Country";
			public const string Is_4_Wire = "Is_4_Wire";
			public const string Publish_Listing = "Publish_Listing";
			public const string Protected_Record = "Protected_Record";
			public const string Per_Minute_Rate = "Per_Minute_Rate";
			public const string Region = "Region";
			public const string Notes = "Notes";
		}
    }
}
