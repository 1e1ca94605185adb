/*
 * Holds the string names for the GlobalSearchSet table: TableName gives the table name, Fields
 * lists its column names in a fixed order, and the nested Field class exposes each of those
 * strings as a named constant. Fields and Field repeat the same literals in the same order, but
 * nothing ties them together, so a renamed or added column must be changed in both. Fields starts
 * with GUID and SolrCategory, then the GUID key columns, then one PrimarySearchField_ column, then
 * a long run of SecondarySearchField_ columns.
 */
namespace Unique.Lib.Model.Constant {
	/// <summary>
	/// The class is static and holds only constants and one array, so it is never instantiated and
	/// has no state beyond these values; callers read each member through the class name, as in
	/// GlobalSearchSet.Field.GUID.
	/// </summary>
	public static class GlobalSearchSet {
		/// <summary>
		/// A const string is copied into each calling assembly at compile time, so a change to this
		/// value reaches other assemblies only after they are rebuilt.
		/// </summary>
		public const string TableName = "GlobalSearchSet";
		/// <summary>
		/// readonly fixes only the array reference. Its elements can still be assigned, and such a
		/// write would be seen by every user of Fields, so callers must treat the array as
		/// read-only. Order matters to any code that reads by position: index 0 is GUID, index 1 is
		/// SolrCategory and index 10 is PrimarySearchField_Directory_Number.
		/// </summary>
		public static readonly string[] Fields = new string[] {
			"GUID",
			"SolrCategory",
			"SiteGUID",
			"SwitchGUID",
			"OrganizationGUID",
			"SubscriberGUID",
			"TCOGuid",
			"SetTemplateGUID",
			"SetTypeGUID",
			"FeatureKeyMapGUID",
			"PrimarySearchField_Directory_Number",
			"SecondarySearchField_Port_Name",
			"SecondarySearchField_Set_Name_In_Switch",
			"SecondarySearchField_PortDescription",
			"SecondarySearchField_Job_Description",
			"SecondarySearchField_Contact_Phone_Number",
			"SecondarySearchField_Key_Word",
			"SecondarySearchField_Public_Display_Name",
			"SecondarySearchField_Alt_Number",
			"SecondarySearchField_Office_Symbol",
			"SecondarySearchField_Private_Display_Name",
			"SecondarySearchField_Long_Display_Name",
			"SecondarySearchField_Personnel",
			"SecondarySearchField_Trouble_Restoration_Priority",
			"SecondarySearchField_Set_Misc_1",
			"SecondarySearchField_Set_Misc_2",
			"SecondarySearchField_Set_Misc_3",
			"SecondarySearchField_Set_Misc_4",
			"SecondarySearchField_Set_Misc_5",
			"SecondarySearchField_Set_Misc_6",
			"SecondarySearchField_Set_Misc_7",
			"SecondarySearchField_Set_Misc_8",
			"SecondarySearchField_Set_Misc_9",
			"SecondarySearchField_Set_Misc_10",
			"SecondarySearchField_Set_Misc_11",
			"SecondarySearchField_Set_Misc_12",
			"SecondarySearchField_Set_Misc_13",
			"SecondarySearchField_Set_Misc_14",
			"SecondarySearchField_Set_Misc_15",
			"SecondarySearchField_Set_Misc_16",
			"SecondarySearchField_Set_Misc_17",
			"SecondarySearchField_Set_Misc_18",
			"SecondarySearchField_Set_Misc_19",
			"SecondarySearchField_Set_Misc_20",
			"SecondarySearchField_Directory_Misc_1",
			"SecondarySearchField_Directory_Misc_2",
			"SecondarySearchField_Directory_Misc_3",
			"SecondarySearchField_Directory_Misc_4",
			"SecondarySearchField_Directory_Misc_5",
			"SecondarySearchField_Directory_Misc_6",
			"SecondarySearchField_Directory_Misc_7",
			"SecondarySearchField_Directory_Misc_8",
			"SecondarySearchField_Directory_Misc_9",
			"SecondarySearchField_Directory_Misc_10",
			"SecondarySearchField_Site",
			"SecondarySearchField_Switch_Name",
			"SecondarySearchField_Organization_Name",
			"SecondarySearchField_First_Name",
			"SecondarySearchField_Last_Name",
			"SecondarySearchField_Telephone_Control_Officer_Group",
			"SecondarySearchField_Template_Name",
			"SecondarySearchField_Set_Type_Name",
			"SecondarySearchField_Feature_Key_Map",
			"SecondarySearchField_Multiple_Appearance_Directory_Numbers",
			"SecondarySearchField_Button_Features"
		};

		/// <summary>
		/// Field gives one constant per column, so a column can be named without a string literal;
		/// because these are const, they can also appear in switch case labels and attribute
		/// arguments, which Fields entries cannot.
		/// </summary>
		public static class Field {
			public const string GUID = "GUID";
			public const string SolrCategory = "SolrCategory";
			public const string SiteGUID = "SiteGUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string SubscriberGUID = "SubscriberGUID";
			/// <summary>
			/// Spelled TCOGuid with a lower-case uid, unlike the GUID suffix on the other key
			/// columns; a case-sensitive comparison against TCOGUID would not match it.
			/// </summary>
			public const string TCOGuid = "TCOGuid";
			public const string SetTemplateGUID = "SetTemplateGUID";
			public const string SetTypeGUID = "SetTypeGUID";
			public const string FeatureKeyMapGUID = "FeatureKeyMapGUID";
			/// <summary>
			/// This is the only PrimarySearchField_ column here; every text column after it uses
			/// the SecondarySearchField_ prefix.
			/// </summary>
			public const string PrimarySearchField_Directory_Number = "PrimarySearchField_Directory_Number";
			public const string SecondarySearchField_Port_Name = "SecondarySearchField_Port_Name";
			public const string SecondarySearchField_Set_Name_In_Switch = "SecondarySearchField_Set_Name_In_Switch";
			public const string SecondarySearchField_PortDescription = "SecondarySearchField_PortDescription";
			public const string SecondarySearchField_Job_Description = "SecondarySearchField_Job_Description";
			public const string SecondarySearchField_Contact_Phone_Number = "SecondarySearchField_Contact_Phone_Number";
			public const string SecondarySearchField_Key_Word = "SecondarySearchField_Key_Word";
			public const string SecondarySearchField_Public_Display_Name = "SecondarySearchField_Public_Display_Name";
			public const string SecondarySearchField_Alt_Number = "SecondarySearchField_Alt_Number";
			public const string SecondarySearchField_Office_Symbol = "SecondarySearchField_Office_Symbol";
			public const string SecondarySearchField_Private_Display_Name = "SecondarySearchField_Private_Display_Name";
			public const string SecondarySearchField_Long_Display_Name = "SecondarySearchField_Long_Display_Name";
			public const string SecondarySearchField_Personnel = "SecondarySearchField_Personnel";
			public const string SecondarySearchField_Trouble_Restoration_Priority = "SecondarySearchField_Trouble_Restoration_Priority";
			/// <summary>
			/// Set_Misc_1 to Set_Misc_20 form a numbered run; the constants follow the array order,
			/// so a new number added here goes after Set_Misc_20 in Fields as well.
			/// </summary>
			public const string SecondarySearchField_Set_Misc_1 = "SecondarySearchField_Set_Misc_1";
			public const string SecondarySearchField_Set_Misc_2 = "SecondarySearchField_Set_Misc_2";
			public const string SecondarySearchField_Set_Misc_3 = "SecondarySearchField_Set_Misc_3";
			public const string SecondarySearchField_Set_Misc_4 = "SecondarySearchField_Set_Misc_4";
			public const string SecondarySearchField_Set_Misc_5 = "SecondarySearchField_Set_Misc_5";
			public const string SecondarySearchField_Set_Misc_6 = "SecondarySearchField_Set_Misc_6";
			public const string SecondarySearchField_Set_Misc_7 = "SecondarySearchField_Set_Misc_7";
			public const string SecondarySearchField_Set_Misc_8 = "SecondarySearchField_Set_Misc_8";
			public const string SecondarySearchField_Set_Misc_9 = "SecondarySearchField_Set_Misc_9";
			public const string SecondarySearchField_Set_Misc_10 = "SecondarySearchField_Set_Misc_10";
			public const string SecondarySearchField_Set_Misc_11 = "SecondarySearchField_Set_Misc_11";
			public const string SecondarySearchField_Set_Misc_12 = "SecondarySearchField_Set_Misc_12";
			public const string SecondarySearchField_Set_Misc_13 = "SecondarySearchField_Set_Misc_13";
			public const string SecondarySearchField_Set_Misc_14 = "SecondarySearchField_Set_Misc_14";
			public const string SecondarySearchField_Set_Misc_15 = "SecondarySearchField_Set_Misc_15";
			public const string SecondarySearchField_Set_Misc_16 = "SecondarySearchField_Set_Misc_16";
			public const string SecondarySearchField_Set_Misc_17 = "SecondarySearchField_Set_Misc_17";
			public const string SecondarySearchField_Set_Misc_18 = "SecondarySearchField_Set_Misc_18";
			public const string SecondarySearchField_Set_Misc_19 = "SecondarySearchField_Set_Misc_19";
			public const string SecondarySearchField_Set_Misc_20 = "SecondarySearchField_Set_Misc_20";
			/// <summary>
			/// Directory_Misc_1 to Directory_Misc_10 form a second numbered run, separate from the
			/// Set_Misc run above.
			/// </summary>
			public const string SecondarySearchField_Directory_Misc_1 = "SecondarySearchField_Directory_Misc_1";
			public const string SecondarySearchField_Directory_Misc_2 = "SecondarySearchField_Directory_Misc_2";
			public const string SecondarySearchField_Directory_Misc_3 = "SecondarySearchField_Directory_Misc_3";
			public const string SecondarySearchField_Directory_Misc_4 = "SecondarySearchField_Directory_Misc_4";
			public const string SecondarySearchField_Directory_Misc_5 = "SecondarySearchField_Directory_Misc_5";
			public const string SecondarySearchField_Directory_Misc_6 = "SecondarySearchField_Directory_Misc_6";
			public const string SecondarySearchField_Directory_Misc_7 = "SecondarySearchField_Directory_Misc_7";
			public const string SecondarySearchField_Directory_Misc_8 = "SecondarySearchField_Directory_Misc_8";
			public const string SecondarySearchField_Directory_Misc_9 = "SecondarySearchField_Directory_Misc_9";
			public const string SecondarySearchField_Directory_Misc_10 = "SecondarySearchField_Directory_Misc_10";
			/// <summary>
			/// From here on, the stems follow the GUID columns at the top in the same order: Site,
			/// Switch_Name, Organization_Name, First_Name and Last_Name, the group column,
			/// Template_Name, Set_Type_Name and Feature_Key_Map line up with SiteGUID, SwitchGUID,
			/// OrganizationGUID, SubscriberGUID, TCOGuid, SetTemplateGUID, SetTypeGUID and
			/// FeatureKeyMapGUID.
			/// </summary>
			public const string SecondarySearchField_Site = "SecondarySearchField_Site";
			public const string SecondarySearchField_Switch_Name = "SecondarySearchField_Switch_Name";
			public const string SecondarySearchField_Organization_Name = "SecondarySearchField_Organization_Name";
			/// <summary>
			/// First_Name comes before Last_Name here, while GlobalSearchSubscriber and
			/// GlobalSearchWorkOrder list Last_Name first, so positional code written for one of
			/// these tables cannot be reused on another.
			/// </summary>
			public const string SecondarySearchField_First_Name = "SecondarySearchField_First_Name";
			public const string SecondarySearchField_Last_Name = "SecondarySearchField_Last_Name";
			/// <summary>
			/// The same string appears in GlobalSearchSubscriber, GlobalSearchUser and
			/// GlobalSearchWorkOrder, and with the PrimarySearchField_ prefix in
			/// GlobalSearchTCOGroup.
			/// </summary>
			public const string SecondarySearchField_Telephone_Control_Officer_Group = "SecondarySearchField_Telephone_Control_Officer_Group";
			public const string SecondarySearchField_Template_Name = "SecondarySearchField_Template_Name";
			public const string SecondarySearchField_Set_Type_Name = "SecondarySearchField_Set_Type_Name";
			public const string SecondarySearchField_Feature_Key_Map = "SecondarySearchField_Feature_Key_Map";
			public const string SecondarySearchField_Multiple_Appearance_Directory_Numbers = "SecondarySearchField_Multiple_Appearance_Directory_Numbers";
			public const string SecondarySearchField_Button_Features = "SecondarySearchField_Button_Features";
		}
	}
}
