namespace Unique.Lib.Model.Constant

{
	public static class CALTETIXUserAddressAssocView
	{
		public const string TableName = "CALTETIXUserAddressAssocView";

		/// <summary>
		/// There is no GUID or SwitchGUID column. CALTETIX_Address_Number stands where
		/// CALTETIXUserAddressAssoc has CALTETIXAddressGUID, and the four flag columns keep the same names as
		/// there.
		/// </summary>
		public static readonly string[] Fields = new string[]
		{
			"CALTETIXUserGUID",
			"CALTETIX_Address_Number",
			"CALTETIX_User_Address_Is_Primary_Address",
			"CALTETIX_User_Address_Is_Preferred_Address",
			"CALTETIX_User_Address_Include_In_Presence",
			"CALTETIX_User_Address_Offer_Calls"
		};

		public static class Field
		{
			public const string CALTETIXUserGUID = "CALTETIXUserGUID";
			public const string CALTETIX_Address_Number = "CALTETIX_Address_Number";
			public const string CALTETIX_User_Address_Is_Primary_Address = "CALTETIX_User_Address_Is_Primary_Address";
			public const string CALTETIX_User_Address_Is_Preferred_Address = "CALTETIX_User_Address_Is_Preferred_Address";
			public const string CALTETIX_User_Address_Include_In_Presence = "CALTETIX_User_Address_Include_In_Presence";
			public const string CALTETIX_User_Address_Offer_Calls = "CALTETIX_User_Address_Offer_Calls";
		}
	}
}
