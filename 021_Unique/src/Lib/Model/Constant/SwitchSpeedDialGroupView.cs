/*
 * Gives the SwitchSpeedDialGroupView name and its seven columns, which combine the group range
 * columns with the member columns.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSpeedDialGroupView
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSpeedDialGroupView";

		/// <summary>
		/// Unlike most of these lists, GUID is not first: the group key and range columns come
		/// before it.
		/// </summary>
		public static readonly string[] Fields = {"SwitchSpeedDialGroupGUID", "Begin_Range", "End_Range", "GUID", "Position", "Number", "Name"};

		public static class Field
		{
			public const string SwitchSpeedDialGroupGUID = "SwitchSpeedDialGroupGUID";
			public const string Begin_Range = "Begin_Range";
			public const string End_Range = "End_Range";
			public const string GUID = "GUID";
			public const string Position = "Position";
			public const string Number = "Number";
			public const string Name = "Name";
		}

		#endregion
	}
}
