/*
 * Names the NumberPlanListingDataSync table and its 17 columns, as the ordered Fields array and as
 * Field constants holding the same strings. After five leading columns, the names pair each
 * NumberPlanListing column with a _CAIRS twin. This is the same layout NumberPlanDataSync uses for
 * NumberPlanMain.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class NumberPlanListingDataSync
    {
        public const string TableName = "NumberPlanListingDataSync";
        /// <summary>
        /// The layout is five columns without a twin, then six pairs, giving 5 + 2 × 6 = 17
        /// entries.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "SyncProjectGUID", "Processing_State", "Record_State", "Status", "NumberPlanListingGUID", "NumberPlanListingGUID_CAIRS", "NumberPlanGUID", "NumberPlanGUID_CAIRS", "Directory_Number", "Directory_Number_CAIRS", "Number_Type", "Number_Type_CAIRS", "SwitchGUID", "SwitchGUID_CAIRS", "Date_Last_Deleted", "Date_Last_Deleted_CAIRS" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string SyncProjectGUID = "SyncProjectGUID";
			public const string Processing_State = "Processing_State";
			public const string Record_State = "Record_State";
			public const string Status = "Status";
			/// <summary>
			/// NumberPlanListingGUID stands where NumberPlanListing has GUID; the other five plain
			/// names match that table's remaining columns in order.
			/// </summary>
			public const string NumberPlanListingGUID = "NumberPlanListingGUID";
			public const string NumberPlanListingGUID_CAIRS = "NumberPlanListingGUID_CAIRS";
			public const string NumberPlanGUID = "NumberPlanGUID";
			public const string NumberPlanGUID_CAIRS = "NumberPlanGUID_CAIRS";
			public const string Directory_Number = "Directory_Number";
			public const string Directory_Number_CAIRS = "Directory_Number_CAIRS";
			public const string Number_Type = "Number_Type";
			public const string Number_Type_CAIRS = "Number_Type_CAIRS";
			public const string SwitchGUID = "SwitchGUID";
			public const string SwitchGUID_CAIRS = "SwitchGUID_CAIRS";
			public const string Date_Last_Deleted = "Date_Last_Deleted";
			public const string Date_Last_Deleted_CAIRS = "Date_Last_Deleted_CAIRS";
		}
    }
}
