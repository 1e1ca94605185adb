/*
 * Names the SwitchSpeedDialGroupDataSync table and its columns as string constants, so queries and
 * row access can refer to them without literal text. Fields lists all nineteen column names in
 * table order. The nested Field class repeats each name as a constant whose value equals its name.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSpeedDialGroupDataSync
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSpeedDialGroupDataSync";

		/// <summary>
		/// Five leading columns come first, followed by seven pairs, each a column and its _CAIRS
		/// twin, in the same order as the Field constants below.
		/// </summary>
		public static readonly string[] Fields = {"GUID", "SyncProjectGUID", "Processing_State", "Record_State", "Status", "SwitchSpeedDialGroupGUID", "SwitchSpeedDialGroupGUID_CAIRS", "Begin_Range", "Begin_Range_CAIRS", "End_Range", "End_Range_CAIRS", "SwitchSpeedDialGroupMemberGUID", "SwitchSpeedDialGroupMemberGUID_CAIRS", "Position", "Position_CAIRS", "Number", "Number_CAIRS", "Name", "Name_CAIRS"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SyncProjectGUID = "SyncProjectGUID";
			public const string Processing_State = "Processing_State";
			public const string Record_State = "Record_State";
			public const string Status = "Status";
			public const string SwitchSpeedDialGroupGUID = "SwitchSpeedDialGroupGUID";
			/// <summary>
			/// Each _CAIRS constant sits right after its plain partner, in both lists.
			/// </summary>
			public const string SwitchSpeedDialGroupGUID_CAIRS = "SwitchSpeedDialGroupGUID_CAIRS";
			public const string Begin_Range = "Begin_Range";
			public const string Begin_Range_CAIRS = "Begin_Range_CAIRS";
			public const string End_Range = "End_Range";
			public const string End_Range_CAIRS = "End_Range_CAIRS";
			public const string SwitchSpeedDialGroupMemberGUID = "SwitchSpeedDialGroupMemberGUID";
			public const string SwitchSpeedDialGroupMemberGUID_CAIRS = "SwitchSpeedDialGroupMemberGUID_CAIRS";
			public const string Position = "Position";
			public const string Position_CAIRS = "Position_CAIRS";
			public const string Number = "Number";
			public const string Number_CAIRS = "Number_CAIRS";
			public const string Name = "Name";
			public const string Name_CAIRS = "Name_CAIRS";
		}

		#endregion
	}
}
