namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the SecurityMonitor.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class SecurityMonitor
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "SecurityMonitor";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.User_Guid, Field.Computer_Name, Field.IP_Address, Field.Last_Name, Field.First_Name, Field.Log_In_Time, Field.Heartbeat, Field.HeartbeatVerification, Field.Log_User_Out, Field.Message_To_User, Field.System };
	
		public static class Field
		{
			public const string GUID = "GUID";
			/// <summary>
			/// Spelled User_Guid here, while other tables use UserGUID, so this constant cannot be
			/// swapped for theirs.
			/// </summary>
			public const string User_Guid = "User_Guid";
			public const string Computer_Name = "Computer_Name";
			public const string IP_Address = "IP_Address";
			public const string Last_Name = "Last_Name";
			public const string First_Name = "First_Name";
			public const string Log_In_Time = "Log_In_Time";
			public const string Heartbeat = "Heartbeat";
			public const string HeartbeatVerification = "HeartbeatVerification";
			public const string Log_User_Out = "Log_User_Out";
			public const string Message_To_User = "Message_To_User";
			/// <summary>
			/// Inside Field, the name System means this constant, so code added to Field must write
			/// global::System to reach the System namespace.
			/// </summary>
			public const string System = "System";
		}
	}
}
