/*
 * Names the OperatorDSN table and its 15 columns; Fields lists the same strings as the Field
 * constants, in the same order.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OperatorDSN
    {
        public const string TableName = "OperatorDSN";
        /// <summary>
        /// StateGUID, CountryGUID and RegionGUID sit at positions 5, 9 and 14, counting from 1.
        /// OperatorDSNList has State, Country and Region at those same positions, and every other
        /// entry matches it exactly.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "DSN_Listing", "Keyword", "City", "StateGUID", "Commercial_Exchange", "DSN_Telephone", "DSN_Operator_Number", "CountryGUID", "Is_4_Wire", "Publish_Listing", "Protected_Record", "Per_Minute_Rate", "RegionGUID", "Notes" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string DSN_Listing = "DSN_Listing";
			public const string Keyword = "Keyword";
			public const string City = "City";
			public const string StateGUID = "StateGUID";
			public const string Commercial_Exchange = "Commercial_Exchange";
			public const string DSN_Telephone = "DSN_Telephone";
			public const string DSN_Operator_Number = "DSN_Operator_Number";
			/// <summary>
			/// CountryGUID is the same column name OperatorState uses.
			/// </summary>
			public const string CountryGUID = "CountryGUID";
			public const string Is_4_Wire = "Is_4_Wire";
			public const string Publish_Listing = "Publish_Listing";
			public const string Protected_Record = "Protected_Record";
			public const string Per_Minute_Rate = "Per_Minute_Rate";
			public const string RegionGUID = "RegionGUID";
			public const string Notes = "Notes";
		}
    }
}
