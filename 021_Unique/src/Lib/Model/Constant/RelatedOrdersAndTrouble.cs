namespace Unique.Lib.Model.Constant
{
	using System;
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the RelatedOrdersAndTrouble.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class RelatedOrdersAndTrouble
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "RelatedOrdersAndTroubles";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.Guid, Field.RecordGUID, Field.WorkOrderNumber, Field.WorkFlowName, Field.Org_Name, Field.SiteName, Field.WorkOrderDesc,Field.Order_Trouble_Misc_2, Field.Open_Date, Field.Current_Status, Field.Work_Center_Name };
	
		/// <summary>
		/// TableName adds a trailing s to the class name, so the table name cannot be derived from
		/// the class name.
		/// </summary>
		public static class Field
		{
			/// <summary>
			/// The key column is spelled Guid here, not GUID as in the other tables, so match this
			/// constant rather than the upper-case literal.
			/// </summary>
			public const string Guid = "Guid";
			public const string RecordGUID = "RecordGUID";
			public const string WorkOrderNumber = "WorkOrderNumber";
			public const string WorkFlowName = "WorkFlowName";
			public const string Org_Name = "Org_Name";
			public const string SiteName = "SiteName";
			public const string WorkOrderDesc = "WorkOrderDesc";
			public const string Order_Trouble_Misc_2 = "Order_Trouble_Misc_2";
			public const string Open_Date = "Open_Date";
			public const string Current_Status = "Current_Status";
			public const string Work_Center_Name = "Work_Center_Name";
		}
	}
}
