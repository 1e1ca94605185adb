/*
 * Names the NumberPlanRangeOverview table and its seven columns, with Fields and Field holding
 * identical strings in identical order.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class NumberPlanRangeOverview
    {
        public const string TableName = "NumberPlanRangeOverview";
        /// <summary>
        /// Holds both SwitchGUID and Switch_Name, and a Start_Number and End_Number pair where the
        /// listing tables have a single Directory_Number.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "NumberPlanGUID", "Start_Number", "End_Number", "Number_Type", "SwitchGUID", "Switch_Name" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string NumberPlanGUID = "NumberPlanGUID";
			public const string Start_Number = "Start_Number";
			public const string End_Number = "End_Number";
			public const string Number_Type = "Number_Type";
			public const string SwitchGUID = "SwitchGUID";
			public const string Switch_Name = "Switch_Name";
		}
    }
}
