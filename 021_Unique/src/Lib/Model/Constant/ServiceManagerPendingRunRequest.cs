namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ServiceManagerPendingRunRequest.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ServiceManagerPendingRunRequest
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ServiceManagerPendingRunRequests";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.Service_Action_Name, Field.Desired_Run_Date_and_Time };
	
		/// <summary>
		/// TableName is "ServiceManagerPendingRunRequests", with a trailing s.
		/// Desired_Run_Date_and_Time is the same string ServiceManagerRunTime uses, declared
		/// separately.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Service_Action_Name = "Service_Action_Name";
			public const string Desired_Run_Date_and_Time = "Desired_Run_Date_and_Time";
		}
	}
}
