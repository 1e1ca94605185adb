namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ServiceManagerRunTime.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ServiceManagerRunTime
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ServiceManagerRunTime";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.ServiceManagerGUID, Field.Desired_Run_Date_and_Time };
	
		/// <summary>
		/// Column names of ServiceManagerRunTime. ServiceManagerGUID matches the string in
		/// ServiceManagerCancellation, and Desired_Run_Date_and_Time keeps its lower-case "and".
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ServiceManagerGUID = "ServiceManagerGUID";
			public const string Desired_Run_Date_and_Time = "Desired_Run_Date_and_Time";
		}
	}
}
