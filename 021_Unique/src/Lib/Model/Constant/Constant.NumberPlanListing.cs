/*
 * Gives the NumberPlanListing table name and its six column names, once as the ordered Fields
 * array and once as separate constants in Field.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class NumberPlanListing
    {
        public const string TableName = "NumberPlanListing";
        /// <summary>
        /// Same names, in the same order, as NumberPlanListingBySwitch.Fields, plus a trailing
        /// Date_Last_Deleted.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "NumberPlanGUID", "Directory_Number", "Number_Type", "SwitchGUID", "Date_Last_Deleted" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string NumberPlanGUID = "NumberPlanGUID";
			public const string Directory_Number = "Directory_Number";
			public const string Number_Type = "Number_Type";
			public const string SwitchGUID = "SwitchGUID";
			public const string Date_Last_Deleted = "Date_Last_Deleted";
		}
    }
}
