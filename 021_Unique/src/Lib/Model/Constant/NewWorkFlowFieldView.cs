/*
 * Holds the NewWorkFlowFieldView name and its nine ordered column names, listed identically in
 * Fields and Field.
 */
namespace Unique.Lib.Model.Constant

{
	public static class NewWorkFlowFieldView
	{
		public const string TableName = "NewWorkFlowFieldView";

		/// <summary>
		/// Compared with NewWorkFlowComponent this has no Data_Component, and Field_Name comes
		/// before Position. Positional code cannot share indexes between the two.
		/// </summary>
		public static readonly string[] Fields = new string[]
		{
			"WorkFlowGUID",
			"WorkCenterGUID",
			"Time_Frame",
			"Field_Name",
			"Position",
			"Table_Name",
			"IsOptional",
			"IsDataGroup",
			"IsComponent"
		};

		public static class Field
		{
			public const string WorkFlowGUID = "WorkFlowGUID";
			public const string WorkCenterGUID = "WorkCenterGUID";
			public const string Time_Frame = "Time_Frame";
			public const string Field_Name = "Field_Name";
			public const string Position = "Position";
			public const string Table_Name = "Table_Name";
			public const string IsOptional = "IsOptional";
			public const string IsDataGroup = "IsDataGroup";
			public const string IsComponent = "IsComponent";
		}
	}
}
