namespace Unique.Lib.Model.Constant
{
	using System;
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ServiceExceptionLog.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ServiceExceptionLog
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ServiceExceptionLog";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.Date_Time, Field.System, Field.Action, Field.Message, Field.Description, Field.FullException };
	
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Date_Time = "Date_Time";
			/// <summary>
			/// Inside Field, System refers to this constant rather than the namespace. The using
			/// System directive at file scope does not change that, so code here needs
			/// global::System.
			/// </summary>
			public const string System = "System";
			public const string Action = "Action";
			public const string Message = "Message";
			public const string Description = "Description";
			public const string FullException = "FullException";
		}
	}
}
