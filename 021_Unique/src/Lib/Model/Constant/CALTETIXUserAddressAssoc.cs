namespace Unique.Lib.Model.Constant

{
	public static class CALTETIXUserAddressAssoc
	{
		public const string TableName = "CALTETIXUserAddressAssoc";

		/// <summary>
		/// Eight names. CALTETIXUserWithAddressAssoc reuses the last six, from CALTETIXUserGUID on. It does
		/// not repeat GUID and SwitchGUID, which appear there only once, at the start.
		/// </summary>
		public static readonly string[] Fields = new string[]
		{
			"GUID",
			"SwitchGUID",
			"CALTETIXUserGUID",
			"CALTETIXAddressGUID",
			"CALTETIX_User_Address_Is_Primary_Address",
			"CALTETIX_User_Address_Is_Preferred_Address",
			"CALTETIX_User_Address_Include_In_Presence",
			"CALTETIX_User_Address_Offer_Calls"
		};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string CALTETIXUserGUID = "CALTETIXUserGUID";
			public const string CALTETIXAddressGUID = "CALTETIXAddressGUID";
			public const string CALTETIX_User_Address_Is_Primary_Address = "CALTETIX_User_Address_Is_Primary_Address";
			public const string CALTETIX_User_Address_Is_Preferred_Address = "CALTETIX_User_Address_Is_Preferred_Address";
			public const string CALTETIX_User_Address_Include_In_Presence = "CALTETIX_User_Address_Include_In_Presence";
			public const string CALTETIX_User_Address_Offer_Calls = "CALTETIX_User_Address_Offer_Calls";
		}
	}
}
