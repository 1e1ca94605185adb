namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ScheduledSwitchRequest.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ScheduledSwitchRequest
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "SetMainScheduledSwitchRequest";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.SetMainGUID, Field.RequestGUID, Field.Order_Number, Field.User_Name, Field.Script_Name, Field.RequestDate, Field.Status, Field.StartDate };
	
		/// <summary>
		/// Fields has no GUID column: SetMainGUID is at index 0 and RequestGUID at index 1.
		/// RequestDate and StartDate are camel-cased, while Order_Number, User_Name and Script_Name
		/// use underscores.
		/// </summary>
		public static class Field
		{
			public const string SetMainGUID = "SetMainGUID";
			public const string RequestGUID = "RequestGUID";
			public const string Order_Number = "Order_Number";
			public const string User_Name = "User_Name";
			public const string Script_Name = "Script_Name";
			public const string RequestDate = "RequestDate";
			public const string Status = "Status";
			public const string StartDate = "StartDate";
		}
	}
}
