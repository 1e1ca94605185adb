/*
 * Names the NumberPlanListingAndSwitch table and its three columns; Fields and the Field constants
 * carry the same strings in the same order.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class NumberPlanListingAndSwitch
    {
        public const string TableName = "NumberPlanListingAndSwitch";
        public static readonly String[] Fields =  {"GUID", "SwitchGUID", "Directory_Number" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Directory_Number = "Directory_Number";
		}
    }
}
