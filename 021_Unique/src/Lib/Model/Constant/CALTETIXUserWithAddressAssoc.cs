/*
 * Names the CALTETIXUserWithAddressAssoc source, whose rows combine a CALTETIXUser record with its
 * CALTETIXUserAddressAssoc columns. The Fields array gives all eighteen column names in order, and
 * the nested Field consts repeat them one for one. Because its names are copies of the two other
 * classes' strings rather than references to them, a change there must be copied here by hand.
 */
namespace Unique.Lib.Model.Constant

{
	/// <summary>
	/// Nothing here reads from CALTETIXUser or CALTETIXUserAddressAssoc; the shared names are
	/// literal duplicates.
	/// </summary>
	public static class CALTETIXUserWithAddressAssoc
	{
		/// <summary>
		/// The stored name equals the class name.
		/// </summary>
		public const string TableName = "CALTETIXUserWithAddressAssoc";

		/// <summary>
		/// Eighteen names: the twelve CALTETIXUser columns in CALTETIXUser order, then the
		/// CALTETIXUserAddressAssoc columns from CALTETIXUserGUID on. GUID and SwitchGUID appear only once,
		/// so the count is 12 + (8 - 2) = 18, not 12 + 8.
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
			"CALTETIX_User_Licensed_Mailbox_User",
			"CALTETIXUserGUID",
			"CALTETIXAddressGUID",
			"CALTETIX_User_Address_Is_Primary_Address",
			"CALTETIX_User_Address_Is_Preferred_Address",
			"CALTETIX_User_Address_Include_In_Presence",
			"CALTETIX_User_Address_Offer_Calls"
		};

		/// <summary>
		/// There are eighteen consts in the same order as Fields. Fields[0] through Fields[11]
		/// match the CALTETIXUser consts, and Fields[12] through Fields[17] match the assoc consts.
		/// </summary>
		public static class Field
		{
			/// <summary>
			/// GUID and SwitchGUID come first, in CALTETIXUser order. CALTETIXUserGUID further down
			/// is a separate column with its own name.
			/// </summary>
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string CALTETIX_User_Domain_Name = "CALTETIX_User_Domain_Name";
			public const string CALTETIX_User_First_Name = "CALTETIX_User_First_Name";
			public const string CALTETIX_User_Last_Name = "CALTETIX_User_Last_Name";
			public const string CALTETIX_User_Sync_With_PDC = "CALTETIX_User_Sync_With_PDC";
			public const string CALTETIX_User_Phonetic_First_Name = "CALTETIX_User_Phonetic_First_Name";
			public const string CALTETIX_User_Phonetic_Last_Name = "CALTETIX_User_Phonetic_Last_Name";
			/// <summary>
			/// Like the other classes, this keeps the underscore-free spelling of this column.
			/// </summary>
			public const string CALTETIXUserProfileGUID = "CALTETIXUserProfileGUID";
			public const string CALTETIX_User_Administrator = "CALTETIX_User_Administrator";
			public const string CALTETIX_User_Licensed = "CALTETIX_User_Licensed";
			public const string CALTETIX_User_Licensed_Mailbox_User = "CALTETIX_User_Licensed_Mailbox_User";
			/// <summary>
			/// From here on the names match CALTETIXUserAddressAssoc.Field; keep both in step when
			/// either changes.
			/// </summary>
			public const string CALTETIXUserGUID = "CALTETIXUserGUID";
			/// <summary>
			/// This is the first column after CALTETIXUserGUID that comes from the assoc side. It
			/// is Fields[13].
			/// </summary>
			public const string CALTETIXAddressGUID = "CALTETIXAddressGUID";
			public const string CALTETIX_User_Address_Is_Primary_Address = "CALTETIX_User_Address_Is_Primary_Address";
			public const string CALTETIX_User_Address_Is_Preferred_Address = "CALTETIX_User_Address_Is_Preferred_Address";
			public const string CALTETIX_User_Address_Include_In_Presence = "CALTETIX_User_Address_Include_In_Presence";
			public const string CALTETIX_User_Address_Offer_Calls = "CALTETIX_User_Address_Offer_Calls";
		}
	}
}
