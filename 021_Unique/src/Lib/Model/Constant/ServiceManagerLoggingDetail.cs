namespace Unique.Lib.Model.Constant
{
	using System;
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ServiceManagerLoggingDetail.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ServiceManagerLoggingDetail
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ServiceManagerLoggingDetail";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.ServiceManagerLogGUID, Field.Date_Time, Field.System, Field.Action, Field.Message, Field.Description, Field.FullException };
	
		/// <summary>
		/// The same columns as ServiceExceptionLog, with ServiceManagerLogGUID added at index 1.
		/// That moves Date_Time and every later name one place on.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ServiceManagerLogGUID = "ServiceManagerLogGUID";
			public const string Date_Time = "Date_Time";
			/// <summary>
			/// As in ServiceExceptionLog, System here hides the System namespace inside Field.
			/// </summary>
			public const string System = "System";
			public const string Action = "Action";
			public const string Message = "Message";
			public const string Description = "Description";
			public const string FullException = "FullException";
		}
	}
}
