namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ServiceManagerOffTime.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ServiceManagerOffTime
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ServiceManagerOffTime";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.ServiceGUID, Field.Day_Of_Week, Field.Off_Start_Hour, Field.Off_Start_Minute, Field.Off_End_Hour, Field.Off_End_Minute };
	
		/// <summary>
		/// Column names of ServiceManagerOffTime. The start and end of each off period are split
		/// into separate hour and minute columns, at indexes 3 to 6 of Fields.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			/// <summary>
			/// Named ServiceGUID, not ServiceManagerGUID as in ServiceManagerRunTime.
			/// </summary>
			public const string ServiceGUID = "ServiceGUID";
			public const string Day_Of_Week = "Day_Of_Week";
			public const string Off_Start_Hour = "Off_Start_Hour";
			public const string Off_Start_Minute = "Off_Start_Minute";
			public const string Off_End_Hour = "Off_End_Hour";
			public const string Off_End_Minute = "Off_End_Minute";
		}
	}
}
