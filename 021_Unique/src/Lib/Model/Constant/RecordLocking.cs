namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the RecordLocking.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class RecordLocking
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "RecordLocking";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.Display_or_Table_Name, Field.UserGUID, Field.Open_Time, Field.MAC_Address, Field.Computer_Name, Field.SecurityMonitorGUID };
	
		/// <summary>
		/// Column names of RecordLocking. GUID, Display_or_Table_Name, UserGUID and Open_Time hold
		/// the same strings in RecordLockList. MAC_Address, Computer_Name and SecurityMonitorGUID
		/// exist only here.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Display_or_Table_Name = "Display_or_Table_Name";
			public const string UserGUID = "UserGUID";
			public const string Open_Time = "Open_Time";
			public const string MAC_Address = "MAC_Address";
			public const string Computer_Name = "Computer_Name";
			public const string SecurityMonitorGUID = "SecurityMonitorGUID";
		}
	}
}
