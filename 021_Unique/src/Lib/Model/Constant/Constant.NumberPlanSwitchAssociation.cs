/*
 * Names the NumberPlanSwitchAssociation table and its four columns.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class NumberPlanSwitchAssociation
    {
        public const string TableName = "NumberPlanSwitchAssociation";
        /// <summary>
        /// Like NumberPlanSiteAssociation, it pairs NumberPlanGUID with another GUID column, but it
        /// adds Dial_Length_In_Switch.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "NumberPlanGUID", "SwitchGUID", "Dial_Length_In_Switch" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string NumberPlanGUID = "NumberPlanGUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Dial_Length_In_Switch = "Dial_Length_In_Switch";
		}
    }
}
