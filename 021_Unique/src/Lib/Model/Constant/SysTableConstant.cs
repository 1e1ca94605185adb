/*
 * Gives each table or view of the work-flow and work-order model one static class that holds the
 * source name in TableName, its column names in the Fields array, and one string constant per
 * column in the nested Field class. Code that builds queries or reads rows can use these members
 * instead of typing the names again. In every class shown, Fields lists the same names in the same
 * order as the constants in Field, and each constant's value is spelled exactly like its
 * identifier. Nothing here holds state beyond these values, so the classes need no setup and can
 * be used in any order.
 */
using System;
using Unique.Meta;

namespace Unique.Lib.Model.Constant
{
	/// <summary>
	/// The smallest shape in the set: a key column and a name column. Here TableName matches the
	/// class name, but several classes below use a plural or prefixed TableName, so code should
	/// read TableName rather than build the name from the class.
	/// </summary>
	public static class WorkCenter
	{
		public const string TableName = "WorkCenter";
		/// <summary>
		/// Created once during type initialization. The readonly modifier fixes only the array
		/// reference, not its elements, so every caller shares this one instance and must leave its
		/// contents unchanged. With two entries, Fields[0] is "GUID" and Fields[1] is
		/// "Work_Center_Name".
		/// </summary>
		public static readonly string[] Fields = new string[]{ "GUID", "Work_Center_Name" };

		/// <summary>
		/// These are const strings, so C# copies their values into each assembly that uses them at
		/// compile time. If a value here is changed, those assemblies must be rebuilt to see the
		/// new name.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Work_Center_Name = "Work_Center_Name";
		}
	}

	/// <summary>
	/// Holds a start time and status and an end time and status for one row, with a key column plus
	/// the OrderTroubleWorkCenterAssocGUID and UserGUID reference columns. WorkCenterMetric uses
	/// the same two reference columns.
	/// </summary>
	public static class WorkCenterActivity
	{
		public const string TableName = "WorkCenterActivity";
		/// <summary>
		/// Seven entries, in the same order as the constants in Field. When adding a column, add it
		/// both here and in Field so the two lists stay in step.
		/// </summary>
		public static readonly string[] Fields = new string[]{ "GUID", "OrderTroubleWorkCenterAssocGUID", "StartTime", "StartStatus", "EndTime", "EndStatus", "UserGUID" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string OrderTroubleWorkCenterAssocGUID = "OrderTroubleWorkCenterAssocGUID";
			public const string StartTime = "StartTime";
			public const string StartStatus = "StartStatus";
			public const string EndTime = "EndTime";
			public const string EndStatus = "EndStatus";
			public const string UserGUID = "UserGUID";
		}
	}

	public static class WorkCenterMetric
	{
		/// <summary>
		/// The source name is plural ("WorkCenterMetrics") while the class name is singular, so a
		/// lookup by class name would miss it.
		/// </summary>
		public const string TableName = "WorkCenterMetrics";
		/// <summary>
		/// A duration is spread over three columns, Days, Hours and Minutes, with Type beside them.
		/// Worked index: Fields[2] is "Type", and Fields[5] is "Minutes" of the seven entries.
		/// </summary>
		public static readonly string[] Fields = new string[]{ "GUID", "OrderTroubleWorkCenterAssocGUID", "Type", "Days", "Hours", "Minutes", "UserGUID" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string OrderTroubleWorkCenterAssocGUID = "OrderTroubleWorkCenterAssocGUID";
			public const string Type = "Type";
			public const string Days = "Days";
			public const string Hours = "Hours";
			public const string Minutes = "Minutes";
			public const string UserGUID = "UserGUID";
		}
	}

	/// <summary>
	/// The widest of the work-center shapes, with 16 columns. It joins order, work-center and user
	/// columns, and it mixes spellings: WorkCenterName has no underscore, while Time_Frame and
	/// Current_Status have one.
	/// </summary>
	public static class WorkCenterView
	{
		public const string TableName = "WorkCenterView";
		/// <summary>
		/// Worked index: Fields[3] is "PositionInTimeFrame" and Fields[15] is the last entry,
		/// "IsRequiredInWorkFlow". Fields.Length is 16.
		/// </summary>
		public static readonly string[] Fields = new string[]{ "GUID", "OrderGUID", "WorkCenterName", "PositionInTimeFrame", "Time_Frame", "Current_Status", "IsOptional", "Notes", "SentToUserGUID", "WorkCenterGUID", "User_Name", "Last_Name", "First_Name", "User_Job_Title", "AttnMsg", "IsRequiredInWorkFlow" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string OrderGUID = "OrderGUID";
			public const string WorkCenterName = "WorkCenterName";
			public const string PositionInTimeFrame = "PositionInTimeFrame";
			public const string Time_Frame = "Time_Frame";
			public const string Current_Status = "Current_Status";
			public const string IsOptional = "IsOptional";
			public const string Notes = "Notes";
			public const string SentToUserGUID = "SentToUserGUID";
			public const string WorkCenterGUID = "WorkCenterGUID";
			/// <summary>
			/// User_Name, Last_Name and First_Name differ from User_First_Name and User_Last_Name
			/// in WorkOrderActivityView, so the constants are not interchangeable between classes.
			/// </summary>
			public const string User_Name = "User_Name";
			public const string Last_Name = "Last_Name";
			public const string First_Name = "First_Name";
			public const string User_Job_Title = "User_Job_Title";
			public const string AttnMsg = "AttnMsg";
			public const string IsRequiredInWorkFlow = "IsRequiredInWorkFlow";
		}
	}

	/// <summary>
	/// Shares WorkFlowWorkCenterAssocGUID, Required and Position with WorkFlowFieldAssociation. The
	/// two differ only in the third column: Data_Component here, WorkFlowCustomFieldGUID there.
	/// </summary>
	public static class WorkFlowComponentAssociation
	{
		public const string TableName = "WorkFlowComponentAssociation";
		public static readonly string[] Fields = new string[]{ "GUID", "WorkFlowWorkCenterAssocGUID", "Data_Component", "Required", "Position" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string WorkFlowWorkCenterAssocGUID = "WorkFlowWorkCenterAssocGUID";
			public const string Data_Component = "Data_Component";
			public const string Required = "Required";
			public const string Position = "Position";
		}
	}

	public static class WorkFlowCustomDropDownValue
	{
		/// <summary>
		/// The source name is plural while the class name is singular. SortOrder has no underscore,
		/// unlike the Sort_Order column of the two template classes below.
		/// </summary>
		public const string TableName = "WorkFlowCustomDropDownValues";
		public static readonly string[] Fields = new string[]{ "GUID", "CustomField_GUID", "DataValue", "DataDescription", "SortOrder" };

		public static class Field
		{
			public const string GUID = "GUID";
			/// <summary>
			/// CustomField_GUID puts an underscore before GUID, while WorkFlowFieldAssociation and
			/// WorkFlowTemplateField spell a similar reference WorkFlowCustomFieldGUID. Copy each
			/// spelling from the class of the source being queried.
			/// </summary>
			public const string CustomField_GUID = "CustomField_GUID";
			public const string DataValue = "DataValue";
			public const string DataDescription = "DataDescription";
			public const string SortOrder = "SortOrder";
		}
	}

	/// <summary>
	/// Four columns. Group_Name and Field_Name also appear, with the same spelling, in
	/// WorkFlowDataFieldsView.
	/// </summary>
	public static class WorkFlowCustomField
	{
		public const string TableName = "WorkFlowCustomField";
		public static readonly string[] Fields = new string[]{ "GUID", "Group_Name", "Field_Name", "Field_Type" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Group_Name = "Group_Name";
			public const string Field_Name = "Field_Name";
			public const string Field_Type = "Field_Type";
		}
	}

	/// <summary>
	/// Has no GUID column of its own: the first entry is WorkFlowWorkCenterAssocGUID. Its last two
	/// columns, Required and Position, match the two association classes, and Group_Name and
	/// Field_Name take the place of their reference columns.
	/// </summary>
	public static class WorkFlowDataFieldsView
	{
		public const string TableName = "WorkFlowDataFieldsView";
		public static readonly string[] Fields = new string[]{ "WorkFlowWorkCenterAssocGUID", "Group_Name", "Field_Name", "Required", "Position" };

		public static class Field
		{
			public const string WorkFlowWorkCenterAssocGUID = "WorkFlowWorkCenterAssocGUID";
			public const string Group_Name = "Group_Name";
			public const string Field_Name = "Field_Name";
			public const string Required = "Required";
			public const string Position = "Position";
		}
	}

	/// <summary>
	/// Twelve columns, including four flags (IsOptional, IsComponent, IsDataGroup, IsInGroup) and a
	/// DisplayName at the end.
	/// </summary>
	public static class WorkFlowField
	{
		public const string TableName = "WorkFlowField";
		public static readonly string[] Fields = new string[]{ "GUID", "WorkFlowGUID", "WorkCenterGUID", "Time_Frame", "Field_Name", "Table_Name", "Position", "IsOptional", "IsComponent", "IsDataGroup", "IsInGroup", "DisplayName" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string WorkFlowGUID = "WorkFlowGUID";
			public const string WorkCenterGUID = "WorkCenterGUID";
			public const string Time_Frame = "Time_Frame";
			public const string Field_Name = "Field_Name";
			/// <summary>
			/// This constant is the column name "Table_Name", a value stored in each row. It is not
			/// the same as this class's TableName constant, which names the source itself.
			/// </summary>
			public const string Table_Name = "Table_Name";
			public const string Position = "Position";
			public const string IsOptional = "IsOptional";
			public const string IsComponent = "IsComponent";
			public const string IsDataGroup = "IsDataGroup";
			public const string IsInGroup = "IsInGroup";
			public const string DisplayName = "DisplayName";
		}
	}

	/// <summary>
	/// Keyed through WorkFlowWorkCenterAssocGUID like WorkFlowComponentAssociation, but it points
	/// at a custom-field row through WorkFlowCustomFieldGUID instead of naming a data component.
	/// </summary>
	public static class WorkFlowFieldAssociation
	{
		public const string TableName = "WorkFlowFieldAssociation";
		public static readonly string[] Fields = new string[]{ "GUID", "WorkFlowWorkCenterAssocGUID", "WorkFlowCustomFieldGUID", "Required", "Position" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string WorkFlowWorkCenterAssocGUID = "WorkFlowWorkCenterAssocGUID";
			public const string WorkFlowCustomFieldGUID = "WorkFlowCustomFieldGUID";
			public const string Required = "Required";
			public const string Position = "Position";
		}
	}

	/// <summary>
	/// Has no GUID column; the first entry is Name. The source name is plural, and the last three
	/// columns match the last three of WorkFlowCustomDropDownValue.
	/// </summary>
	public static class WorkFlowFieldDropDownValue
	{
		public const string TableName = "WorkFlowFieldDropDownValues";
		/// <summary>
		/// Worked index: Fields[0] is "Name" and Fields[3] is "SortOrder" of the four entries.
		/// </summary>
		public static readonly string[] Fields = new string[]{ "Name", "DataValue", "DataDescription", "SortOrder" };

		public static class Field
		{
			public const string Name = "Name";
			public const string DataValue = "DataValue";
			public const string DataDescription = "DataDescription";
			public const string SortOrder = "SortOrder";
		}
	}

	/// <summary>
	/// Has the same five columns as the WorkFlow class below, except that the name column here is
	/// spelled WorkFlow_Name. The two read from different sources.
	/// </summary>
	public static class WorkFlowMain
	{
		public const string TableName = "WorkFlowMain";
		public static readonly string[] Fields = new string[]{ "GUID", "WorkFlow_Name", "Disabled", "IsTroubleWorkFlow", "DaysToCompletion" };

		public static class Field
		{
			public const string GUID = "GUID";
			/// <summary>
			/// Spelled with an underscore, unlike Field.WorkFlowName in WorkFlow. Swapping one
			/// class's constant into a query on the other source gives a column name that source
			/// does not list.
			/// </summary>
			public const string WorkFlow_Name = "WorkFlow_Name";
			public const string Disabled = "Disabled";
			public const string IsTroubleWorkFlow = "IsTroubleWorkFlow";
			public const string DaysToCompletion = "DaysToCompletion";
		}
	}

	public static class WorkFlow
	{
		/// <summary>
		/// The source is named "WorkFlows", plural, while the class name is singular.
		/// </summary>
		public const string TableName = "WorkFlows";
		public static readonly string[] Fields = new string[]{ "GUID", "WorkFlowName", "Disabled", "IsTroubleWorkFlow", "DaysToCompletion" };

		public static class Field
		{
			public const string GUID = "GUID";
			/// <summary>
			/// No underscore here, unlike WorkFlowMain.Field.WorkFlow_Name.
			/// </summary>
			public const string WorkFlowName = "WorkFlowName";
			public const string Disabled = "Disabled";
			public const string IsTroubleWorkFlow = "IsTroubleWorkFlow";
			public const string DaysToCompletion = "DaysToCompletion";
		}
	}

	/// <summary>
	/// Three columns: its own key plus WorkFlowGUID and SiteGUID, which tie a work flow to a site.
	/// </summary>
	public static class WorkFlowSiteAssoc
	{
		public const string TableName = "WorkFlowSiteAssoc";
		public static readonly string[] Fields = new string[]{ "GUID", "WorkFlowGUID", "SiteGUID" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string WorkFlowGUID = "WorkFlowGUID";
			public const string SiteGUID = "SiteGUID";
		}
	}

	/// <summary>
	/// Three columns: a key, a template name column and its description column.
	/// </summary>
	public static class WorkFlowTemplate
	{
		public const string TableName = "WorkFlowTemplate";
		public static readonly string[] Fields = new string[]{ "GUID", "Work_Center_Template", "Work_Center_Template_Description" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Work_Center_Template = "Work_Center_Template";
			public const string Work_Center_Template_Description = "Work_Center_Template_Description";
		}
	}

	public static class WorkFlowTemplateDataComponent
	{
		/// <summary>
		/// This TableName is the furthest from its class name in the set. It adds a "WorkOrders"
		/// prefix and a plural ending, so only this constant gives the right source name.
		/// </summary>
		public const string TableName = "WorkOrdersWorkFlowTemplateDataComponents";
		/// <summary>
		/// Worked index: Fields[3] is "Sort_Order", written with an underscore.
		/// </summary>
		public static readonly string[] Fields = new string[]{ "GUID", "WorkFlowTemplateGUID", "Data_Component", "Sort_Order" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string WorkFlowTemplateGUID = "WorkFlowTemplateGUID";
			public const string Data_Component = "Data_Component";
			public const string Sort_Order = "Sort_Order";
		}
	}

	/// <summary>
	/// Matches WorkFlowTemplateDataComponent except for the third column: WorkFlowCustomFieldGUID
	/// here, Data_Component there. The source name is plural.
	/// </summary>
	public static class WorkFlowTemplateField
	{
		public const string TableName = "WorkFlowTemplateFields";
		public static readonly string[] Fields = new string[]{ "GUID", "WorkFlowTemplateGUID", "WorkFlowCustomFieldGUID", "Sort_Order" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string WorkFlowTemplateGUID = "WorkFlowTemplateGUID";
			public const string WorkFlowCustomFieldGUID = "WorkFlowCustomFieldGUID";
			public const string Sort_Order = "Sort_Order";
		}
	}

	/// <summary>
	/// WorkFlowTimeFrame, WorkFlowTimeFrameAssoc and WorkFlowWorkCenterTimeFrame list the same
	/// three columns in the same order. Only their TableName values tell them apart.
	/// </summary>
	public static class WorkFlowTimeFrame
	{
		public const string TableName = "WorkFlowTimeFrame";
		public static readonly string[] Fields = new string[]{ "GUID", "WorkFlowGUID", "Time_Frame" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string WorkFlowGUID = "WorkFlowGUID";
			public const string Time_Frame = "Time_Frame";
		}
	}

	public static class WorkFlowTimeFrameAssoc
	{
		/// <summary>
		/// Same column list as WorkFlowTimeFrame. This name is the only difference between the two
		/// classes.
		/// </summary>
		public const string TableName = "WorkFlowTimeFrameAssoc";
		public static readonly string[] Fields = new string[]{ "GUID", "WorkFlowGUID", "Time_Frame" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string WorkFlowGUID = "WorkFlowGUID";
			public const string Time_Frame = "Time_Frame";
		}
	}

	/// <summary>
	/// A near twin of WorkFlowWorkCenterAssociation, with seven columns instead of six. It adds
	/// MetadataKey and spells TimeFrame and OptionalStop without underscores.
	/// </summary>
	public static class WorkFlowWorkCenterAssoc
	{
		public const string TableName = "WorkFlowWorkCenterAssoc";
		/// <summary>
		/// Worked index: Fields[3] is "MetadataKey", so each later entry sits one place further on
		/// than in WorkFlowWorkCenterAssociation. For example, "PositionInTimeFrame" is Fields[6]
		/// here and Fields[5] there.
		/// </summary>
		public static readonly string[] Fields = new string[]{ "GUID", "WorkFlowGUID", "WorkCenterGUID", "MetadataKey", "TimeFrame", "OptionalStop", "PositionInTimeFrame" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string WorkFlowGUID = "WorkFlowGUID";
			public const string WorkCenterGUID = "WorkCenterGUID";
			public const string MetadataKey = "MetadataKey";
			public const string TimeFrame = "TimeFrame";
			public const string OptionalStop = "OptionalStop";
			public const string PositionInTimeFrame = "PositionInTimeFrame";
		}
	}

	/// <summary>
	/// The six-column twin of WorkFlowWorkCenterAssoc. It has no MetadataKey, and it writes
	/// Time_Frame and Optional_Stop with underscores.
	/// </summary>
	public static class WorkFlowWorkCenterAssociation
	{
		public const string TableName = "WorkFlowWorkCenterAssociation";
		public static readonly string[] Fields = new string[]{ "GUID", "WorkFlowGUID", "WorkCenterGUID", "Time_Frame", "Optional_Stop", "PositionInTimeFrame" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string WorkFlowGUID = "WorkFlowGUID";
			public const string WorkCenterGUID = "WorkCenterGUID";
			public const string Time_Frame = "Time_Frame";
			public const string Optional_Stop = "Optional_Stop";
			public const string PositionInTimeFrame = "PositionInTimeFrame";
		}
	}

	/// <summary>
	/// Keyed through WorkFlowWorkCenterAssocGUID, like the component and field associations. It
	/// carries SchemaKey, Caption and two flag-like columns, Require and Available.
	/// </summary>
	public static class WorkFlowWorkCenterAttachmentDef
	{
		public const string TableName = "WorkFlowWorkCenterAttachmentDef";
		public static readonly string[] Fields = new string[]{ "GUID", "WorkFlowWorkCenterAssocGUID", "SchemaKey", "Caption", "Require", "Available" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string WorkFlowWorkCenterAssocGUID = "WorkFlowWorkCenterAssocGUID";
			public const string SchemaKey = "SchemaKey";
			public const string Caption = "Caption";
			/// <summary>
			/// Spelled "Require", not "Required" as in WorkFlowComponentAssociation and
			/// WorkFlowFieldAssociation, so the constants of those classes can't stand in for this
			/// one.
			/// </summary>
			public const string Require = "Require";
			public const string Available = "Available";
		}
	}

	public static class WorkFlowWorkCenterTimeFrame
	{
		/// <summary>
		/// The third source with the GUID, WorkFlowGUID and Time_Frame shape. Its TableName is
		/// plural, unlike the other two.
		/// </summary>
		public const string TableName = "WorkFlowWorkCenterTimeFrames";
		public static readonly string[] Fields = new string[]{ "GUID", "WorkFlowGUID", "Time_Frame" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string WorkFlowGUID = "WorkFlowGUID";
			public const string Time_Frame = "Time_Frame";
		}
	}

	/// <summary>
	/// Has the same six columns as WorkFlowWorkCenterAssociation, except that Work_Center_Name
	/// takes the place of WorkCenterGUID in the third position.
	/// </summary>
	public static class WorkFlowWorkCenterView
	{
		public const string TableName = "WorkFlowWorkCenterView";
		public static readonly string[] Fields = new string[]{ "GUID", "WorkFlowGUID", "Work_Center_Name", "Time_Frame", "Optional_Stop", "PositionInTimeFrame" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string WorkFlowGUID = "WorkFlowGUID";
			public const string Work_Center_Name = "Work_Center_Name";
			public const string Time_Frame = "Time_Frame";
			public const string Optional_Stop = "Optional_Stop";
			public const string PositionInTimeFrame = "PositionInTimeFrame";
		}
	}

	/// <summary>
	/// Has no GUID column. It holds the work-center name and key, time frame and order key, plus
	/// both a SentToUserGUID column and an AssignedUser column.
	/// </summary>
	public static class WorkOrderActiveWorkCenter
	{
		public const string TableName = "WorkOrderActiveWorkCenter";
		public static readonly string[] Fields = new string[]{ "Work_Center_Name", "WorkCenterGUID", "Time_Frame", "OrderGUID", "SentToUserGUID", "AssignedUser" };

		public static class Field
		{
			public const string Work_Center_Name = "Work_Center_Name";
			public const string WorkCenterGUID = "WorkCenterGUID";
			public const string Time_Frame = "Time_Frame";
			public const string OrderGUID = "OrderGUID";
			public const string SentToUserGUID = "SentToUserGUID";
			public const string AssignedUser = "AssignedUser";
		}
	}

	/// <summary>
	/// Ten columns per activity row, including the order key, the user key, an order status, a
	/// work-center status, a note and a component name.
	/// </summary>
	public static class WorkOrderActivity
	{
		public const string TableName = "WorkOrderActivity";
		/// <summary>
		/// Worked index: Activity_Note is Fields[8] here but Fields[3] in WorkOrderActivityView.
		/// Positions can't be carried over between the two classes.
		/// </summary>
		public static readonly string[] Fields = new string[]{ "GUID", "OrderGUID", "SrcCode", "Activity_Date", "UserGUID", "Order_Status", "OrderWorkCenterGUID", "Work_Center_Status", "Activity_Note", "Component_Name" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string OrderGUID = "OrderGUID";
			public const string SrcCode = "SrcCode";
			public const string Activity_Date = "Activity_Date";
			public const string UserGUID = "UserGUID";
			public const string Order_Status = "Order_Status";
			public const string OrderWorkCenterGUID = "OrderWorkCenterGUID";
			public const string Work_Center_Status = "Work_Center_Status";
			public const string Activity_Note = "Activity_Note";
			public const string Component_Name = "Component_Name";
		}
	}

	/// <summary>
	/// Seventeen columns. It adds user name and job-title columns, and it pairs each status with a
	/// _Value column. It keeps SrcCode, UserGUID and OrderWorkCenterGUID, but moves them to the
	/// end.
	/// </summary>
	public static class WorkOrderActivityView
	{
		public const string TableName = "WorkOrderActivityView";
		public static readonly string[] Fields = new string[]{ "GUID", "OrderGUID", "Activity_Date", "Activity_Note", "User_Name", "User_First_Name", "User_Last_Name", "User_Job_Title", "Order_Status_Value", "Order_Status", "Work_Center_Name", "Work_Center_Status_Value", "Work_Center_Status", "Component_Name", "SrcCode", "UserGUID", "OrderWorkCenterGUID" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string OrderGUID = "OrderGUID";
			public const string Activity_Date = "Activity_Date";
			public const string Activity_Note = "Activity_Note";
			public const string User_Name = "User_Name";
			public const string User_First_Name = "User_First_Name";
			public const string User_Last_Name = "User_Last_Name";
			public const string User_Job_Title = "User_Job_Title";
			/// <summary>
			/// Order_Status_Value sits next to Order_Status, and Work_Center_Status_Value next to
			/// Work_Center_Status. Each pair is two separate column names.
			/// </summary>
			public const string Order_Status_Value = "Order_Status_Value";
			public const string Order_Status = "Order_Status";
			public const string Work_Center_Name = "Work_Center_Name";
			public const string Work_Center_Status_Value = "Work_Center_Status_Value";
			public const string Work_Center_Status = "Work_Center_Status";
			public const string Component_Name = "Component_Name";
			public const string SrcCode = "SrcCode";
			public const string UserGUID = "UserGUID";
			public const string OrderWorkCenterGUID = "OrderWorkCenterGUID";
		}
	}

	/// <summary>
	/// Forty-four columns: twelve reference and contact columns, then Order_Trouble_Misc_1 through
	/// Order_Trouble_Misc_30, then Description and Portal_Request.
	/// </summary>
	public static class WorkOrderAdjustable
	{
		public const string TableName = "WorkOrderAdjustable";
		/// <summary>
		/// Worked index: each Order_Trouble_Misc_n sits at Fields[11 + n], so Misc_1 is Fields[12]
		/// and Misc_30 is Fields[41]. Description is Fields[42] and Portal_Request is Fields[43].
		/// </summary>
		public static readonly string[] Fields = new string[]{ "GUID", "SiteGUID", "BuildingGUID", "SwitchGUID", "OrganizationGUID", "SubscriberGUID", "TCOGuid", "CustomerCodeGUID", "AccountGUID", "Contact_Name", "Contact_Phone", "WorkOrderCategoryGUID", "Order_Trouble_Misc_1", "Order_Trouble_Misc_2", "Order_Trouble_Misc_3", "Order_Trouble_Misc_4", "Order_Trouble_Misc_5", "Order_Trouble_Misc_6", "Order_Trouble_Misc_7", "Order_Trouble_Misc_8", "Order_Trouble_Misc_9", "Order_Trouble_Misc_10", "Order_Trouble_Misc_11", "Order_Trouble_Misc_12", "Order_Trouble_Misc_13", "Order_Trouble_Misc_14", "Order_Trouble_Misc_15", "Order_Trouble_Misc_16", "Order_Trouble_Misc_17", "Order_Trouble_Misc_18", "Order_Trouble_Misc_19", "Order_Trouble_Misc_20", "Order_Trouble_Misc_21", "Order_Trouble_Misc_22", "Order_Trouble_Misc_23", "Order_Trouble_Misc_24", "Order_Trouble_Misc_25", "Order_Trouble_Misc_26", "Order_Trouble_Misc_27", "Order_Trouble_Misc_28", "Order_Trouble_Misc_29", "Order_Trouble_Misc_30", "Description", "Portal_Request" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SiteGUID = "SiteGUID";
			public const string BuildingGUID = "BuildingGUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string SubscriberGUID = "SubscriberGUID";
			/// <summary>
			/// Written "TCOGuid", with a lower-case tail, unlike the GUID suffix of the columns
			/// around it. The constant keeps that spelling exactly.
			/// </summary>
			public const string TCOGuid = "TCOGuid";
			public const string CustomerCodeGUID = "CustomerCodeGUID";
			public const string AccountGUID = "AccountGUID";
			public const string Contact_Name = "Contact_Name";
			public const string Contact_Phone = "Contact_Phone";
			public const string WorkOrderCategoryGUID = "WorkOrderCategoryGUID";
			/// <summary>
			/// The thirty numbered columns run from 1 to 30 with no gaps, both here and in Fields.
			/// </summary>
			public const string Order_Trouble_Misc_1 = "Order_Trouble_Misc_1";
			public const string Order_Trouble_Misc_2 = "Order_Trouble_Misc_2";
			public const string Order_Trouble_Misc_3 = "Order_Trouble_Misc_3";
			public const string Order_Trouble_Misc_4 = "Order_Trouble_Misc_4";
			public const string Order_Trouble_Misc_5 = "Order_Trouble_Misc_5";
			public const string Order_Trouble_Misc_6 = "Order_Trouble_Misc_6";
			public const string Order_Trouble_Misc_7 = "Order_Trouble_Misc_7";
			public const string Order_Trouble_Misc_8 = "Order_Trouble_Misc_8";
			public const string Order_Trouble_Misc_9 = "Order_Trouble_Misc_9";
			public const string Order_Trouble_Misc_10 = "Order_Trouble_Misc_10";
			public const string Order_Trouble_Misc_11 = "Order_Trouble_Misc_11";
			public const string Order_Trouble_Misc_12 = "Order_Trouble_Misc_12";
			public const string Order_Trouble_Misc_13 = "Order_Trouble_Misc_13";
			public const string Order_Trouble_Misc_14 = "Order_Trouble_Misc_14";
			public const string Order_Trouble_Misc_15 = "Order_Trouble_Misc_15";
			public const string Order_Trouble_Misc_16 = "Order_Trouble_Misc_16";
			public const string Order_Trouble_Misc_17 = "Order_Trouble_Misc_17";
			public const string Order_Trouble_Misc_18 = "Order_Trouble_Misc_18";
			public const string Order_Trouble_Misc_19 = "Order_Trouble_Misc_19";
			public const string Order_Trouble_Misc_20 = "Order_Trouble_Misc_20";
			public const string Order_Trouble_Misc_21 = "Order_Trouble_Misc_21";
			public const string Order_Trouble_Misc_22 = "Order_Trouble_Misc_22";
			public const string Order_Trouble_Misc_23 = "Order_Trouble_Misc_23";
			public const string Order_Trouble_Misc_24 = "Order_Trouble_Misc_24";
			public const string Order_Trouble_Misc_25 = "Order_Trouble_Misc_25";
			public const string Order_Trouble_Misc_26 = "Order_Trouble_Misc_26";
			public const string Order_Trouble_Misc_27 = "Order_Trouble_Misc_27";
			public const string Order_Trouble_Misc_28 = "Order_Trouble_Misc_28";
			public const string Order_Trouble_Misc_29 = "Order_Trouble_Misc_29";
			public const string Order_Trouble_Misc_30 = "Order_Trouble_Misc_30";
			public const string Description = "Description";
			public const string Portal_Request = "Portal_Request";
		}
	}

	/// <summary>
	/// Has no GUID column. The order reference is WorkOrderGUID here, not the OrderGUID used by the
	/// activity and view classes.
	/// </summary>
	public static class WorkOrderAssetReservation
	{
		public const string TableName = "WorkOrderAssetReservation";
		public static readonly string[] Fields = new string[]{ "WorkOrderGUID", "AssetGUID", "AssetType", "TempReservation", "ReservedTime" };

		public static class Field
		{
			public const string WorkOrderGUID = "WorkOrderGUID";
			public const string AssetGUID = "AssetGUID";
			public const string AssetType = "AssetType";
			public const string TempReservation = "TempReservation";
			public const string ReservedTime = "ReservedTime";
		}
	}

	/// <summary>
	/// Two columns: a key and a Work_Order_Category name column.
	/// </summary>
	public static class WorkOrderCategory
	{
		public const string TableName = "WorkOrderCategory";
		public static readonly string[] Fields = new string[]{ "GUID", "Work_Order_Category" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Work_Order_Category = "Work_Order_Category";
		}
	}

	/// <summary>
	/// Has no GUID column. It pairs OrderWorkCenterGUID with Work_Center_Name.
	/// </summary>
	public static class WorkOrderCenterName
	{
		public const string TableName = "WorkOrderCenterName";
		public static readonly string[] Fields = new string[]{ "OrderWorkCenterGUID", "Work_Center_Name" };

		public static class Field
		{
			public const string OrderWorkCenterGUID = "OrderWorkCenterGUID";
			public const string Work_Center_Name = "Work_Center_Name";
		}
	}

	/// <summary>
	/// Ten columns. Its GUID column is Fields[8] rather than the first entry, followed by AltGUID
	/// at Fields[9]. ModelState_Hash and ModelState_Size sit beside Action_Name and Action_Key.
	/// </summary>
	public static class WorkOrderCompLastActionView
	{
		public const string TableName = "WorkOrderCompLastActionView";
		public static readonly string[] Fields = new string[]{ "OrderGUID", "RecordGUID", "ComponentType", "Activity_Date", "Action_Name", "Action_Key", "ModelState_Hash", "ModelState_Size", "GUID", "AltGUID" };

		public static class Field
		{
			public const string OrderGUID = "OrderGUID";
			public const string RecordGUID = "RecordGUID";
			public const string ComponentType = "ComponentType";
			public const string Activity_Date = "Activity_Date";
			public const string Action_Name = "Action_Name";
			public const string Action_Key = "Action_Key";
			public const string ModelState_Hash = "ModelState_Hash";
			public const string ModelState_Size = "ModelState_Size";
			public const string GUID = "GUID";
			public const string AltGUID = "AltGUID";
		}
	}

	/// <summary>
	/// Thirty-seven columns: twenty-seven order, site, user, building, organization and subscriber
	/// columns, then Order_Trouble_Misc_1 through Order_Trouble_Misc_10 only, unlike the thirty of
	/// WorkOrderAdjustable.
	/// </summary>
	public static class WorkOrderComplete
	{
		public const string TableName = "WorkOrderComplete";
		/// <summary>
		/// Worked index: the first Misc column is Fields[27] and Order_Trouble_Misc_10 is the last,
		/// at Fields[36]. Fields.Length is 37.
		/// </summary>
		public static readonly string[] Fields = new string[]{ "Guid", "WorkFlowName", "SiteCode", "SiteName", "User_FirstName", "User_Name", "User_LastName", "WorkOrderNumber", "WorkOrderDesc", "Open_Date", "Close_Date", "System_OpenDate", "System_CloseDate", "Current_Status", "Current_TimeFrame", "Account_Number", "Building_Name", "Building_DirectoryName", "Switch_Name", "Org_Name", "Org_Code", "Sub_UserName", "Sub_LastName", "Sub_FirstName", "Sub_EmailAddress", "Sub_Rank", "SoftwareLoad", "Order_Trouble_Misc_1", "Order_Trouble_Misc_2", "Order_Trouble_Misc_3", "Order_Trouble_Misc_4", "Order_Trouble_Misc_5", "Order_Trouble_Misc_6", "Order_Trouble_Misc_7", "Order_Trouble_Misc_8", "Order_Trouble_Misc_9", "Order_Trouble_Misc_10" };

		public static class Field
		{
			/// <summary>
			/// Spelled "Guid", not "GUID" as in every other class here. Use Field.Guid for this
			/// source.
			/// </summary>
			public const string Guid = "Guid";
			public const string WorkFlowName = "WorkFlowName";
			public const string SiteCode = "SiteCode";
			public const string SiteName = "SiteName";
			/// <summary>
			/// User_FirstName and User_LastName have no inner underscore, unlike User_First_Name
			/// and User_Last_Name in WorkOrderActivityView.
			/// </summary>
			public const string User_FirstName = "User_FirstName";
			public const string User_Name = "User_Name";
			public const string User_LastName = "User_LastName";
			public const string WorkOrderNumber = "WorkOrderNumber";
			public const string WorkOrderDesc = "WorkOrderDesc";
			public const string Open_Date = "Open_Date";
			public const string Close_Date = "Close_Date";
			public const string System_OpenDate = "System_OpenDate";
			public const string System_CloseDate = "System_CloseDate";
			public const string Current_Status = "Current_Status";
			public const string Current_TimeFrame = "Current_TimeFrame";
			public const string Account_Number = "Account_Number";
			public const string Building_Name = "Building_Name";
			public const string Building_DirectoryName = "Building_DirectoryName";
			public const string Switch_Name = "Switch_Name";
			public const string Org_Name = "Org_Name";
			public const string Org_Code = "Org_Code";
			public const string Sub_UserName = "Sub_UserName";
			public const string Sub_LastName = "Sub_LastName";
			public const string Sub_FirstName = "Sub_FirstName";
			public const string Sub_EmailAddress = "Sub_EmailAddress";
			public const string Sub_Rank = "Sub_Rank";
			public const string SoftwareLoad = "SoftwareLoad";
			public const string Order_Trouble_Misc_1 = "Order_Trouble_Misc_1";
			public const string Order_Trouble_Misc_2 = "Order_Trouble_Misc_2";
			public const string Order_Trouble_Misc_3 = "Order_Trouble_Misc_3";
			public const string Order_Trouble_Misc_4 = "Order_Trouble_Misc_4";
			public const string Order_Trouble_Misc_5 = "Order_Trouble_Misc_5";
			public const string Order_Trouble_Misc_6 = "Order_Trouble_Misc_6";
			public const string Order_Trouble_Misc_7 = "Order_Trouble_Misc_7";
			public const string Order_Trouble_Misc_8 = "Order_Trouble_Misc_8";
			public const string Order_Trouble_Misc_9 = "Order_Trouble_Misc_9";
			public const string Order_Trouble_Misc_10 = "Order_Trouble_Misc_10";
		}
	}

	/// <summary>
	/// Forty-one columns: eleven order columns, including a Custom_Field_Name and
	/// Custom_Field_Value pair, then Order_Trouble_Misc_1 through Order_Trouble_Misc_30.
	/// </summary>
	public static class WorkOrderCustomFieldView
	{
		public const string TableName = "WorkOrderCustomFieldView";
		/// <summary>
		/// Worked index: the first Misc column is Fields[11], and Order_Trouble_Misc_30 is
		/// Fields[40], the last entry.
		/// </summary>
		public static readonly string[] Fields = new string[]{ "GUID", "Order_Number", "Alternate_Order_Number", "Current_Status", "IsTroubleTicket", "Open_Date", "Close_Date", "Due_Date", "Description", "Custom_Field_Name", "Custom_Field_Value", "Order_Trouble_Misc_1", "Order_Trouble_Misc_2", "Order_Trouble_Misc_3", "Order_Trouble_Misc_4", "Order_Trouble_Misc_5", "Order_Trouble_Misc_6", "Order_Trouble_Misc_7", "Order_Trouble_Misc_8", "Order_Trouble_Misc_9", "Order_Trouble_Misc_10", "Order_Trouble_Misc_11", "Order_Trouble_Misc_12", "Order_Trouble_Misc_13", "Order_Trouble_Misc_14", "Order_Trouble_Misc_15", "Order_Trouble_Misc_16", "Order_Trouble_Misc_17", "Order_Trouble_Misc_18", "Order_Trouble_Misc_19", "Order_Trouble_Misc_20", "Order_Trouble_Misc_21", "Order_Trouble_Misc_22", "Order_Trouble_Misc_23", "Order_Trouble_Misc_24", "Order_Trouble_Misc_25", "Order_Trouble_Misc_26", "Order_Trouble_Misc_27", "Order_Trouble_Misc_28", "Order_Trouble_Misc_29", "Order_Trouble_Misc_30" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Order_Number = "Order_Number";
			public const string Alternate_Order_Number = "Alternate_Order_Number";
			public const string Current_Status = "Current_Status";
			/// <summary>
			/// IsTroubleTicket and Due_Date appear only in this class among those shown.
			/// </summary>
			public const string IsTroubleTicket = "IsTroubleTicket";
			public const string Open_Date = "Open_Date";
			public const string Close_Date = "Close_Date";
			public const string Due_Date = "Due_Date";
			public const string Description = "Description";
			/// <summary>
			/// The name and value of a custom field are two separate columns here, so both
			/// constants are needed to read one custom field.
			/// </summary>
			public const string Custom_Field_Name = "Custom_Field_Name";
			public const string Custom_Field_Value = "Custom_Field_Value";
			public const string Order_Trouble_Misc_1 = "Order_Trouble_Misc_1";
			public const string Order_Trouble_Misc_2 = "Order_Trouble_Misc_2";
			public const string Order_Trouble_Misc_3 = "Order_Trouble_Misc_3";
			public const string Order_Trouble_Misc_4 = "Order_Trouble_Misc_4";
			public const string Order_Trouble_Misc_5 = "Order_Trouble_Misc_5";
			public const string Order_Trouble_Misc_6 = "Order_Trouble_Misc_6";
			public const string Order_Trouble_Misc_7 = "Order_Trouble_Misc_7";
			public const string Order_Trouble_Misc_8 = "Order_Trouble_Misc_8";
			public const string Order_Trouble_Misc_9 = "Order_Trouble_Misc_9";
			public const string Order_Trouble_Misc_10 = "Order_Trouble_Misc_10";
			public const string Order_Trouble_Misc_11 = "Order_Trouble_Misc_11";
			public const string Order_Trouble_Misc_12 = "Order_Trouble_Misc_12";
			public const string Order_Trouble_Misc_13 = "Order_Trouble_Misc_13";
			public const string Order_Trouble_Misc_14 = "Order_Trouble_Misc_14";
			public const string Order_Trouble_Misc_15 = "Order_Trouble_Misc_15";
			public const string Order_Trouble_Misc_16 = "Order_Trouble_Misc_16";
			public const string Order_Trouble_Misc_17 = "Order_Trouble_Misc_17";
			public const string Order_Trouble_Misc_18 = "Order_Trouble_Misc_18";
			public const string Order_Trouble_Misc_19 = "Order_Trouble_Misc_19";
			public const string Order_Trouble_Misc_20 = "Order_Trouble_Misc_20";
			public const string Order_Trouble_Misc_21 = "Order_Trouble_Misc_21";
			public const string Order_Trouble_Misc_22 = "Order_Trouble_Misc_22";
			public const string Order_Trouble_Misc_23 = "Order_Trouble_Misc_23";
			public const string Order_Trouble_Misc_24 = "Order_Trouble_Misc_24";
			public const string Order_Trouble_Misc_25 = "Order_Trouble_Misc_25";
			public const string Order_Trouble_Misc_26 = "Order_Trouble_Misc_26";
			public const string Order_Trouble_Misc_27 = "Order_Trouble_Misc_27";
			public const string Order_Trouble_Misc_28 = "Order_Trouble_Misc_28";
			public const string Order_Trouble_Misc_29 = "Order_Trouble_Misc_29";
			/// <summary>
			/// The last Misc constant, matching the last entry of Fields. Any column added at the
			/// end must be appended in both places to keep them in step.
			/// </summary>
			public const string Order_Trouble_Misc_30 = "Order_Trouble_Misc_30";
		}
	}
}
