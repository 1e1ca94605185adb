/*
 * Names the NumberPlanMainBySwitch table and its four columns.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class NumberPlanMainBySwitch
    {
        public const string TableName = "NumberPlanMainBySwitch";
        /// <summary>
        /// There is no GUID column here. The first entry is SwitchGUID, and the other three reuse
        /// NumberPlanMain column names.
        /// </summary>
        public static readonly String[] Fields =  {"SwitchGUID", "Cairs_Prefix", "Switch_Prefix", "Base_Digits" };

        public static class Field
        {
			public const string SwitchGUID = "SwitchGUID";
			public const string Cairs_Prefix = "Cairs_Prefix";
			public const string Switch_Prefix = "Switch_Prefix";
			public const string Base_Digits = "Base_Digits";
		}
    }
}
