namespace Unique.Lib.Model.Constant

{
	/// <summary>
	/// Column names for the CALTETIXSwitchLineParameter table. Every const is compiled into the calling
	/// assembly, so changing a value also means rebuilding the callers.
	/// </summary>
	public static class CALTETIXSwitchLineParameter
	{
		/// <summary>
		/// The table name matches the class name here, so the name inside queries and the class
		/// name line up.
		/// </summary>
		public const string TableName = "CALTETIXSwitchLineParameter";

		/// <summary>
		/// Fields is static readonly because C# has no const arrays, so unlike the Field consts it
		/// is read at run time. A change here reaches callers without a rebuild. Index i holds the
		/// same string as the i-th Field const, so Fields[0] is GUID and Fields[33] is
		/// SMP_Out_Of_Range_Timer. Keep both lists in step when a column changes.
		/// </summary>
		public static readonly string[] Fields = new string[]
		{
			"GUID",
			"SwitchGUID",
			"Line_Account_Returned",
			"Line_Label",
			"Line_Keys",
			"Primary_Registrar_Address",
			"Primary_Registrar_Address_Type",
			"Primary_Registrar_Port",
			"Primary_Registrar_Transport_Type",
			"Secondary_Registrar_Address",
			"Secondary_Registrar_Port",
			"Outbound_Proxy_Address",
			"Outbound_Proxy_Address_Type",
			"Outbound_Proxy_Port",
			"Outbound_Proxy_Transport_Type",
			"Backup_Server_Enabled",
			"Backup_Server_Address",
			"Backup_Server_Port",
			"Backup_Server_Outbound_Proxy_Address",
			"Registration_Expiry",
			"VM_Address",
			"MWI_Enabled",
			"Instant_Msg_Enabled",
			"Show_Missed_Call",
			"One_Touch_VM",
			"Override_Server_Certificate_Validation",
			"Server_Certificate_Validation",
			"Override_System_Certificate_From_Phone",
			"Phone_Certificate",
			"Service_URL",
			"Corporate_Directory_URL",
			"Idle_Screen_URL",
			"Refresh_Rate",
			"SMP_Out_Of_Range_Timer"
		};

		/// <summary>
		/// Each const's value equals its own name, so Field.X can stand wherever the literal column
		/// name "X" is needed.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Line_Account_Returned = "Line_Account_Returned";
			public const string Line_Label = "Line_Label";
			public const string Line_Keys = "Line_Keys";
			/// <summary>
			/// The primary registrar has four columns: address, address type, port and transport
			/// type. The secondary registrar below has only an address and a port.
			/// </summary>
			public const string Primary_Registrar_Address = "Primary_Registrar_Address";
			public const string Primary_Registrar_Address_Type = "Primary_Registrar_Address_Type";
			public const string Primary_Registrar_Port = "Primary_Registrar_Port";
			public const string Primary_Registrar_Transport_Type = "Primary_Registrar_Transport_Type";
			public const string Secondary_Registrar_Address = "Secondary_Registrar_Address";
			public const string Secondary_Registrar_Port = "Secondary_Registrar_Port";
			/// <summary>
			/// The outbound proxy repeats the primary registrar's four-column pattern.
			/// </summary>
			public const string Outbound_Proxy_Address = "Outbound_Proxy_Address";
			public const string Outbound_Proxy_Address_Type = "Outbound_Proxy_Address_Type";
			public const string Outbound_Proxy_Port = "Outbound_Proxy_Port";
			public const string Outbound_Proxy_Transport_Type = "Outbound_Proxy_Transport_Type";
			/// <summary>
			/// The backup server has an enabled column, an address, a port and its own outbound
			/// proxy address, but no type columns.
			/// </summary>
			public const string Backup_Server_Enabled = "Backup_Server_Enabled";
			public const string Backup_Server_Address = "Backup_Server_Address";
			public const string Backup_Server_Port = "Backup_Server_Port";
			public const string Backup_Server_Outbound_Proxy_Address = "Backup_Server_Outbound_Proxy_Address";
			public const string Registration_Expiry = "Registration_Expiry";
			public const string VM_Address = "VM_Address";
			public const string MWI_Enabled = "MWI_Enabled";
			public const string Instant_Msg_Enabled = "Instant_Msg_Enabled";
			public const string Show_Missed_Call = "Show_Missed_Call";
			public const string One_Touch_VM = "One_Touch_VM";
			public const string Override_Server_Certificate_Validation = "Override_Server_Certificate_Validation";
			public const string Server_Certificate_Validation = "Server_Certificate_Validation";
			public const string Override_System_Certificate_From_Phone = "Override_System_Certificate_From_Phone";
			public const string Phone_Certificate = "Phone_Certificate";
			public const string Service_URL = "Service_URL";
			public const string Corporate_Directory_URL = "Corporate_Directory_URL";
			public const string Idle_Screen_URL = "Idle_Screen_URL";
			public const string Refresh_Rate = "Refresh_Rate";
			public const string SMP_Out_Of_Range_Timer = "SMP_Out_Of_Range_Timer";
		}
	}
}
