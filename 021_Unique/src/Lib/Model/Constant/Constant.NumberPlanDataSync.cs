/*
 * Names the NumberPlanDataSync table and its columns as strings, so queries and row mappers can
 * refer to them without typing literals. Fields holds every column in one array, and Field gives
 * each name its own constant. Both list the same 39 names in the same order. Apart from five
 * leading columns, the names come in pairs: each plain column is followed by a twin carrying the
 * _CAIRS suffix.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class NumberPlanDataSync
    {
        public const string TableName = "NumberPlanDataSync";
        /// <summary>
        /// The array is built once, when the class is first used. Readonly fixes only the
        /// reference, so an element changed by one caller is seen by every other. The order is five
        /// leading columns, then 17 column and _CAIRS pairs, giving 5 + 2 × 17 = 39 entries.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "SyncProjectGUID", "Processing_State", "Record_State", "Status", "NumberPlanMainGUID", "NumberPlanMainGUID_CAIRS", "Number_Plan_Name", "Number_Plan_Name_CAIRS", "Number_Plan_Type", "Number_Plan_Type_CAIRS", "PrimaryBillingSiteGUID", "PrimaryBillingSiteGUID_CAIRS", "Dial_Length", "Dial_Length_CAIRS", "Country_Code", "Country_Code_CAIRS", "Area_Code", "Area_Code_CAIRS", "Directory_Number_Mask", "Directory_Number_Mask_CAIRS", "DSN_Exchange", "DSN_Exchange_CAIRS", "Months_Before_Reuse", "Months_Before_Reuse_CAIRS", "Official", "Official_CAIRS", "Cairs_Prefix", "Cairs_Prefix_CAIRS", "Switch_Prefix", "Switch_Prefix_CAIRS", "Base_Digits", "Base_Digits_CAIRS", "Interface_911_Prefix", "Interface_911_Prefix_CAIRS", "Standard_Directory_Link_Option", "Standard_Directory_Link_Option_CAIRS", "Standard_Directory_Prefix", "Standard_Directory_Prefix_CAIRS" };

        /// <summary>
        /// Each constant's text equals its name, so a misspelt column becomes a build error instead
        /// of a failed query.
        /// </summary>
        public static class Field
        {
			/// <summary>
			/// The five columns from GUID to Status have no _CAIRS twin.
			/// </summary>
			public const string GUID = "GUID";
			public const string SyncProjectGUID = "SyncProjectGUID";
			public const string Processing_State = "Processing_State";
			public const string Record_State = "Record_State";
			public const string Status = "Status";
			/// <summary>
			/// The pairs begin here. Apart from this first one, the 16 plain names match
			/// NumberPlanMain's columns after its GUID, in the same order.
			/// </summary>
			public const string NumberPlanMainGUID = "NumberPlanMainGUID";
			public const string NumberPlanMainGUID_CAIRS = "NumberPlanMainGUID_CAIRS";
			public const string Number_Plan_Name = "Number_Plan_Name";
			public const string Number_Plan_Name_CAIRS = "Number_Plan_Name_CAIRS";
			public const string Number_Plan_Type = "Number_Plan_Type";
			public const string Number_Plan_Type_CAIRS = "Number_Plan_Type_CAIRS";
			public const string PrimaryBillingSiteGUID = "PrimaryBillingSiteGUID";
			public const string PrimaryBillingSiteGUID_CAIRS = "PrimaryBillingSiteGUID_CAIRS";
			public const string Dial_Length = "Dial_Length";
			public const string Dial_Length_CAIRS = "Dial_Length_CAIRS";
			public const string Country_Code = "Country_Code";
			public const string Country_Code_CAIRS = "Country_Code_CAIRS";
			public const string Area_Code = "Area_Code";
			public const string Area_Code_CAIRS = "Area_Code_CAIRS";
			public const string Directory_Number_Mask = "Directory_Number_Mask";
			public const string Directory_Number_Mask_CAIRS = "Directory_Number_Mask_CAIRS";
			public const string DSN_Exchange = "DSN_Exchange";
			public const string DSN_Exchange_CAIRS = "DSN_Exchange_CAIRS";
			public const string Months_Before_Reuse = "Months_Before_Reuse";
			public const string Months_Before_Reuse_CAIRS = "Months_Before_Reuse_CAIRS";
			public const string Official = "Official";
			public const string Official_CAIRS = "Official_CAIRS";
			/// <summary>
			/// Cairs_Prefix is an ordinary column here, so its twin becomes Cairs_Prefix_CAIRS by
			/// the same suffix rule.
			/// </summary>
			public const string Cairs_Prefix = "Cairs_Prefix";
			public const string Cairs_Prefix_CAIRS = "Cairs_Prefix_CAIRS";
			public const string Switch_Prefix = "Switch_Prefix";
			public const string Switch_Prefix_CAIRS = "Switch_Prefix_CAIRS";
			public const string Base_Digits = "Base_Digits";
			public const string Base_Digits_CAIRS = "Base_Digits_CAIRS";
			public const string Interface_911_Prefix = "Interface_911_Prefix";
			public const string Interface_911_Prefix_CAIRS = "Interface_911_Prefix_CAIRS";
			public const string Standard_Directory_Link_Option = "Standard_Directory_Link_Option";
			public const string Standard_Directory_Link_Option_CAIRS = "Standard_Directory_Link_Option_CAIRS";
			public const string Standard_Directory_Prefix = "Standard_Directory_Prefix";
			public const string Standard_Directory_Prefix_CAIRS = "Standard_Directory_Prefix_CAIRS";
		}
    }
}
