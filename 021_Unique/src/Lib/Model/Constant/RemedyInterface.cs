namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the RemedyInterface.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class RemedyInterface
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "RemedyInterface";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.Interface_Name, Field.Username, Field.Password, Field.Remedy_Service_Name, Field.Remedy_Method, Field.Action_Type, Field.WorkFlowGUID, Field.Remedy_Ticket_Number_Field_Name, Field.Qualification, Field.Start_Record, Field.Max_Limit, Field.Load_From_File, Field.WSDL_Template_Client_Path_and_File, Field.Pseudo_Response_CES_File, Field.Debug_Log, Field.Run_Interval, Field.Notes, Field.Pre_Remedy_Service_GUID, Field.Post_Remedy_Service_GUID, Field.Disabled };
	
		/// <summary>
		/// Twenty-one column names. Fields lists them in declaration order, so GUID is at index 0
		/// and Disabled at index 20.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Interface_Name = "Interface_Name";
			public const string Username = "Username";
			/// <summary>
			/// This is a column name only. The class holds no value that is stored in that column.
			/// </summary>
			public const string Password = "Password";
			public const string Remedy_Service_Name = "Remedy_Service_Name";
			public const string Remedy_Method = "Remedy_Method";
			public const string Action_Type = "Action_Type";
			public const string WorkFlowGUID = "WorkFlowGUID";
			public const string Remedy_Ticket_Number_Field_Name = "Remedy_Ticket_Number_Field_Name";
			public const string Qualification = "Qualification";
			public const string Start_Record = "Start_Record";
			public const string Max_Limit = "Max_Limit";
			public const string Load_From_File = "Load_From_File";
			public const string WSDL_Template_Client_Path_and_File = "WSDL_Template_Client_Path_and_File";
			public const string Pseudo_Response_CES_File = "Pseudo_Response_CES_File";
			public const string Debug_Log = "Debug_Log";
			public const string Run_Interval = "Run_Interval";
			public const string Notes = "Notes";
			/// <summary>
			/// Pre_Remedy_Service_GUID and Post_Remedy_Service_GUID put underscores around GUID,
			/// unlike WorkFlowGUID above.
			/// </summary>
			public const string Pre_Remedy_Service_GUID = "Pre_Remedy_Service_GUID";
			public const string Post_Remedy_Service_GUID = "Post_Remedy_Service_GUID";
			/// <summary>
			/// The same string as Disabled in Profile_Main and ServiceManagerConfiguration.
			/// </summary>
			public const string Disabled = "Disabled";
		}
	}
}
