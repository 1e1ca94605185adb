/*
 * Names the Hardware table and its columns, once as the ordered Fields array and once as Field
 * constants holding the same strings in the same order. Unlike the GlobalSearch tables, it has no
 * SolrCategory column, and its own columns carry a Hardware_ stem beside the GUID keys.
 */
namespace Unique.Lib.Model.Constant {
	public static class Hardware {
		public const string TableName = "Hardware";
		/// <summary>
		/// GUID is at index 0 here; HardwareSimpleList repeats these names after five extra leading
		/// columns, so each name sits five places later there.
		/// </summary>
		public static readonly string[] Fields = new string[] {
			"GUID",
			"Hardware_Identifier",
			"Hardware_Purchase_Date",
			"HardwareTypeGUID",
			"VendorGUID",
			"OrganizationGUID",
			"SiteGUID",
			"Hardware_Manufacturer",
			"Hardware_Model_Number",
			"Hardware_Model_Description",
			"Hardware_User_Name",
			"Hardware_User_Phone",
			"Hardware_User_Email",
			"Hardware_Memo",
			"Hardware_Date_1",
			"Hardware_Date_2",
			"Hardware_Date_3",
			"Hardware_Misc_1",
			"Hardware_Misc_2",
			"Hardware_Misc_3",
			"Hardware_Misc_4",
			"Hardware_Misc_5"
		};

		public static class Field {
			public const string GUID = "GUID";
			public const string Hardware_Identifier = "Hardware_Identifier";
			/// <summary>
			/// Hardware_Purchase_Date stands apart from the numbered run Hardware_Date_1 to
			/// Hardware_Date_3 further down.
			/// </summary>
			public const string Hardware_Purchase_Date = "Hardware_Purchase_Date";
			public const string HardwareTypeGUID = "HardwareTypeGUID";
			public const string VendorGUID = "VendorGUID";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string SiteGUID = "SiteGUID";
			public const string Hardware_Manufacturer = "Hardware_Manufacturer";
			public const string Hardware_Model_Number = "Hardware_Model_Number";
			public const string Hardware_Model_Description = "Hardware_Model_Description";
			public const string Hardware_User_Name = "Hardware_User_Name";
			public const string Hardware_User_Phone = "Hardware_User_Phone";
			public const string Hardware_User_Email = "Hardware_User_Email";
			public const string Hardware_Memo = "Hardware_Memo";
			public const string Hardware_Date_1 = "Hardware_Date_1";
			public const string Hardware_Date_2 = "Hardware_Date_2";
			public const string Hardware_Date_3 = "Hardware_Date_3";
			/// <summary>
			/// Hardware_Misc_1 to Hardware_Misc_5 close the list, after the three numbered date
			/// columns.
			/// </summary>
			public const string Hardware_Misc_1 = "Hardware_Misc_1";
			public const string Hardware_Misc_2 = "Hardware_Misc_2";
			public const string Hardware_Misc_3 = "Hardware_Misc_3";
			public const string Hardware_Misc_4 = "Hardware_Misc_4";
			public const string Hardware_Misc_5 = "Hardware_Misc_5";
		}
	}
}
