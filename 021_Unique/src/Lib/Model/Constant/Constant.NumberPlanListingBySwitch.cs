/*
 * Names the NumberPlanListingBySwitch table and its five columns, both as an ordered array and as
 * separate constants.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class NumberPlanListingBySwitch
    {
        public const string TableName = "NumberPlanListingBySwitch";
        /// <summary>
        /// These are the first five NumberPlanListing columns, in that table's order, without
        /// Date_Last_Deleted.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "NumberPlanGUID", "Directory_Number", "Number_Type", "SwitchGUID" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string NumberPlanGUID = "NumberPlanGUID";
			public const string Directory_Number = "Directory_Number";
			public const string Number_Type = "Number_Type";
			public const string SwitchGUID = "SwitchGUID";
		}
    }
}
