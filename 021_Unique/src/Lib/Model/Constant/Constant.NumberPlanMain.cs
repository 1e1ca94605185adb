/*
 * Names the NumberPlanMain table and its 17 columns, as an ordered array and as one constant per
 * column with identical text.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class NumberPlanMain
    {
        public const string TableName = "NumberPlanMain";
        /// <summary>
        /// Apart from GUID, each of these 16 names also appears, in the same order, among the plain
        /// columns of NumberPlanDataSync, where each is followed by a _CAIRS twin.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "Number_Plan_Name", "Number_Plan_Type", "PrimaryBillingSiteGUID", "Dial_Length", "Country_Code", "Area_Code", "Directory_Number_Mask", "DSN_Exchange", "Months_Before_Reuse", "Official", "Cairs_Prefix", "Switch_Prefix", "Base_Digits", "Interface_911_Prefix", "Standard_Directory_Link_Option", "Standard_Directory_Prefix" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string Number_Plan_Name = "Number_Plan_Name";
			public const string Number_Plan_Type = "Number_Plan_Type";
			public const string PrimaryBillingSiteGUID = "PrimaryBillingSiteGUID";
			public const string Dial_Length = "Dial_Length";
			public const string Country_Code = "Country_Code";
			public const string Area_Code = "Area_Code";
			public const string Directory_Number_Mask = "Directory_Number_Mask";
			public const string DSN_Exchange = "DSN_Exchange";
			public const string Months_Before_Reuse = "Months_Before_Reuse";
			public const string Official = "Official";
			/// <summary>
			/// Cairs_Prefix, Switch_Prefix and Base_Digits are also the three columns
			/// NumberPlanMainBySwitch lists after SwitchGUID.
			/// </summary>
			public const string Cairs_Prefix = "Cairs_Prefix";
			public const string Switch_Prefix = "Switch_Prefix";
			public const string Base_Digits = "Base_Digits";
			public const string Interface_911_Prefix = "Interface_911_Prefix";
			public const string Standard_Directory_Link_Option = "Standard_Directory_Link_Option";
			public const string Standard_Directory_Prefix = "Standard_Directory_Prefix";
		}
    }
}
