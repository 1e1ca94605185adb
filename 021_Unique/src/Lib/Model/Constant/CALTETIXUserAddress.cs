namespace Unique.Lib.Model.Constant

{
	/// <summary>
	/// The class name is singular but the table is CALTETIXUserAddresses, so build queries from
	/// TableName rather than from the class name.
	/// </summary>
	public static class CALTETIXUserAddress
	{
		public const string TableName = "CALTETIXUserAddresses";

		/// <summary>
		/// Fifteen names in Field order, with no GUID or SwitchGUID column. CALTETIX_Address_FirstName
		/// and CALTETIX_Address_LastName lack the inner underscore used in CALTETIX_User_First_Name.
		/// </summary>
		public static readonly string[] Fields = new string[]
		{
			"CALTETIXUserGUID",
			"CALTETIXAddressGUID",
			"CALTETIX_Address_Number",
			"CALTETIX_Address_FirstName",
			"CALTETIX_Address_LastName",
			"CALTETIX_Address_Type",
			"CALTETIX_Address_Mailbox_Name",
			"CALTETIX_Address_Primary",
			"CALTETIX_Address_Category",
			"CALTETIX_Address_Behavior",
			"CALTETIX_Address_Show_In_Phonebook",
			"CALTETIX_Address_Aware_In_IVR",
			"CALTETIX_Address_AA_Permissions",
			"CALTETIX_Address_Recording_Type",
			"CALTETIX_Address_Assigned"
		};

		public static class Field
		{
			public const string CALTETIXUserGUID = "CALTETIXUserGUID";
			public const string CALTETIXAddressGUID = "CALTETIXAddressGUID";
			public const string CALTETIX_Address_Number = "CALTETIX_Address_Number";
			public const string CALTETIX_Address_FirstName = "CALTETIX_Address_FirstName";
			public const string CALTETIX_Address_LastName = "CALTETIX_Address_LastName";
			public const string CALTETIX_Address_Type = "CALTETIX_Address_Type";
			public const string CALTETIX_Address_Mailbox_Name = "CALTETIX_Address_Mailbox_Name";
			public const string CALTETIX_Address_Primary = "CALTETIX_Address_Primary";
			public const string CALTETIX_Address_Category = "CALTETIX_Address_Category";
			public const string CALTETIX_Address_Behavior = "CALTETIX_Address_Behavior";
			public const string CALTETIX_Address_Show_In_Phonebook = "CALTETIX_Address_Show_In_Phonebook";
			public const string CALTETIX_Address_Aware_In_IVR = "CALTETIX_Address_Aware_In_IVR";
			public const string CALTETIX_Address_AA_Permissions = "CALTETIX_Address_AA_Permissions";
			public const string CALTETIX_Address_Recording_Type = "CALTETIX_Address_Recording_Type";
			public const string CALTETIX_Address_Assigned = "CALTETIX_Address_Assigned";
		}
	}
}
