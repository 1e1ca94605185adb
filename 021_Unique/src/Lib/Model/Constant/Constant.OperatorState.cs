/*
 * Names the OperatorState table and its four columns, including CountryGUID, the same column name
 * OperatorDSN uses.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OperatorState
    {
        public const string TableName = "OperatorState";
        public static readonly String[] Fields =  {"GUID", "CountryGUID", "State", "State_Abbv" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string CountryGUID = "CountryGUID";
			public const string State = "State";
			public const string State_Abbv = "State_Abbv";
		}
    }
}
