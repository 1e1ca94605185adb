/*
 * Holds the NewWorkFlowComponents table name and its ten ordered column names. Fields and Field
 * match one for one.
 */
namespace Unique.Lib.Model.Constant

{
	public static class NewWorkFlowComponent
	{
		/// <summary>
		/// The class name is singular but the stored table name ends in s. Build queries from
		/// TableName.
		/// </summary>
		public const string TableName = "NewWorkFlowComponents";

		/// <summary>
		/// There is no GUID column. WorkFlowGUID and WorkCenterGUID come first.
		/// </summary>
		public static readonly string[] Fields = new string[]
		{
			"WorkFlowGUID",
			"WorkCenterGUID",
			"Time_Frame",
			"Data_Component",
			"Position",
			"Field_Name",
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
			public const string Data_Component = "Data_Component";
			public const string Position = "Position";
			public const string Field_Name = "Field_Name";
			public const string Table_Name = "Table_Name";
			public const string IsOptional = "IsOptional";
			public const string IsDataGroup = "IsDataGroup";
			public const string IsComponent = "IsComponent";
		}
	}
}
