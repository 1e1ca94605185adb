namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ServiceManagerConfiguration.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ServiceManagerConfiguration
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ServiceManagerConfiguration";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.Service_Action_Name, Field.Startup_Type, Field.Start_Wait_Time_Sec, Field.Cycle_Period_Sec, Field.Start_Time, Field.Start_Time_Hourly_Variance, Field.Weekly_Start_Day, Field.Monthly_Start_Day, Field.Notification_Level, Field.Disabled, Field.EventTypeGUID };
	
		/// <summary>
		/// Twelve column names in Fields order, with GUID at index 0 and EventTypeGUID at index 11.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			/// <summary>
			/// The same string that ServiceManagerPendingRunRequest declares. The two classes keep
			/// separate copies.
			/// </summary>
			public const string Service_Action_Name = "Service_Action_Name";
			public const string Startup_Type = "Startup_Type";
			public const string Start_Wait_Time_Sec = "Start_Wait_Time_Sec";
			public const string Cycle_Period_Sec = "Cycle_Period_Sec";
			public const string Start_Time = "Start_Time";
			public const string Start_Time_Hourly_Variance = "Start_Time_Hourly_Variance";
			/// <summary>
			/// Weekly_Start_Day and Monthly_Start_Day are separate columns, listed at indexes 7 and
			/// 8.
			/// </summary>
			public const string Weekly_Start_Day = "Weekly_Start_Day";
			public const string Monthly_Start_Day = "Monthly_Start_Day";
			public const string Notification_Level = "Notification_Level";
			public const string Disabled = "Disabled";
			public const string EventTypeGUID = "EventTypeGUID";
		}
	}
}
