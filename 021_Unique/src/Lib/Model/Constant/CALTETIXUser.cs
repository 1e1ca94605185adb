namespace Unique.Lib.Model.Constant

{
	public static class CALTETIXUser
	{
		public const string TableName = "CALTETIXUser";

		/// <summary>
		/// Twelve names in Field order. CALTETIXUserWithAddressAssoc repeats all twelve at its start, so
		/// a column added or renamed here needs the same change there.
		/// </summary>
		public static readonly string[] Fields = new string[]
		{
			"GUID",
			"SwitchGUID",
			"CALTETIX_User_Domain_Name",
			"CALTETIX_User_First_Name",
			"CALTETIX_User_Last_Name",
			"CALTETIX_User_Sync_With_PDC",
			"CALTETIX_User_Phonetic_First_Name",
			"CALTETIX_User_Phonetic_Last_Name",
			"CALTETIXUserProfileGUID",
			"CALTETIX_User_Administrator",
			"CALTETIX_User_Licensed",
			"CALTETIX_User_Licensed_Mailbox_User"
		};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string CALTETIX_User_Domain_Name = "CALTETIX_User_Domain_Name";
			public const string CALTETIX_User_First_Name = "CALTETIX_User_First_Name";
			public const string CALTETIX_User_Last_Name = "CALTETIX_User_Last_Name";
			public const string CALTETIX_User_Sync_With_PDC = "CALTETIX_User_Sync_With_PDC";
			public const string CALTETIX_User_Phonetic_First_Name = "CALTETIX_User_Phonetic_First_Name";
			public const string CALTETIX_User_Phonetic_Last_Name = "CALTETIX_User_Phonetic_Last_Name";
			/// <summary>
			/// Unlike the CALTETIX_User_ columns, this name has no underscores; keep the value exactly
			/// as written.
			/// </summary>
			public const string CALTETIXUserProfileGUID = "CALTETIXUserProfileGUID";
			public const string CALTETIX_User_Administrator = "CALTETIX_User_Administrator";
			public const string CALTETIX_User_Licensed = "CALTETIX_User_Licensed";
			public const string CALTETIX_User_Licensed_Mailbox_User = "CALTETIX_User_Licensed_Mailbox_User";
		}
	}
}
