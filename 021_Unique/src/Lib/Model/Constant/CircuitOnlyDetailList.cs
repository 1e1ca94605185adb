#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   /// <summary>
   /// Static, with no state besides constants and one array, so it needs no instance and no call
   /// order; everything is ready once the type is first touched.
   /// </summary>
   public static class CircuitOnlyDetailList
   {
		#region Table Name

		/// <summary>
		/// Because this is a const, its value is copied into every assembly that uses it at build
		/// time; renaming the table here takes effect in those callers only after they are rebuilt.
		/// </summary>
		public const string TableName = "CircuitOnlyDetailList";

		#endregion
		#region Fields

		/// <summary>
		/// Each constant's value is spelled exactly as its identifier; the string value is what
		/// names the column, and the identifier is only how callers reach it.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Circuit_Name = "Circuit_Name";
			public const string Circuit_Type = "Circuit_Type";
			public const string Site = "Site";
			public const string Organization_Name = "Organization_Name";
			public const string Organization_Path = "Organization_Path";
			public const string Circuit_Description = "Circuit_Description";
			public const string Default_Needed_Paths = "Default_Needed_Paths";
			public const string Trouble_Restoration_Priority = "Trouble_Restoration_Priority";
			public const string Bandwidth = "Bandwidth";
			/// <summary>
			/// Circuit_Misc_1 through Circuit_Misc_40 run without gaps; in Fields they take
			/// positions 10 to 49, so Fields[10] is "Circuit_Misc_1" and Fields[49] is
			/// "Circuit_Misc_40".
			/// </summary>
			public const string Circuit_Misc_1 = "Circuit_Misc_1";
			public const string Circuit_Misc_2 = "Circuit_Misc_2";
			public const string Circuit_Misc_3 = "Circuit_Misc_3";
			public const string Circuit_Misc_4 = "Circuit_Misc_4";
			public const string Circuit_Misc_5 = "Circuit_Misc_5";
			public const string Circuit_Misc_6 = "Circuit_Misc_6";
			public const string Circuit_Misc_7 = "Circuit_Misc_7";
			public const string Circuit_Misc_8 = "Circuit_Misc_8";
			public const string Circuit_Misc_9 = "Circuit_Misc_9";
			public const string Circuit_Misc_10 = "Circuit_Misc_10";
			public const string Circuit_Misc_11 = "Circuit_Misc_11";
			public const string Circuit_Misc_12 = "Circuit_Misc_12";
			public const string Circuit_Misc_13 = "Circuit_Misc_13";
			public const string Circuit_Misc_14 = "Circuit_Misc_14";
			public const string Circuit_Misc_15 = "Circuit_Misc_15";
			public const string Circuit_Misc_16 = "Circuit_Misc_16";
			public const string Circuit_Misc_17 = "Circuit_Misc_17";
			public const string Circuit_Misc_18 = "Circuit_Misc_18";
			public const string Circuit_Misc_19 = "Circuit_Misc_19";
			public const string Circuit_Misc_20 = "Circuit_Misc_20";
			public const string Circuit_Misc_21 = "Circuit_Misc_21";
			public const string Circuit_Misc_22 = "Circuit_Misc_22";
			public const string Circuit_Misc_23 = "Circuit_Misc_23";
			public const string Circuit_Misc_24 = "Circuit_Misc_24";
			public const string Circuit_Misc_25 = "Circuit_Misc_25";
			public const string Circuit_Misc_26 = "Circuit_Misc_26";
			public const string Circuit_Misc_27 = "Circuit_Misc_27";
			public const string Circuit_Misc_28 = "Circuit_Misc_28";
			public const string Circuit_Misc_29 = "Circuit_Misc_29";
			public const string Circuit_Misc_30 = "Circuit_Misc_30";
			public const string Circuit_Misc_31 = "Circuit_Misc_31";
			public const string Circuit_Misc_32 = "Circuit_Misc_32";
			public const string Circuit_Misc_33 = "Circuit_Misc_33";
			public const string Circuit_Misc_34 = "Circuit_Misc_34";
			public const string Circuit_Misc_35 = "Circuit_Misc_35";
			public const string Circuit_Misc_36 = "Circuit_Misc_36";
			public const string Circuit_Misc_37 = "Circuit_Misc_37";
			public const string Circuit_Misc_38 = "Circuit_Misc_38";
			public const string Circuit_Misc_39 = "Circuit_Misc_39";
			public const string Circuit_Misc_40 = "Circuit_Misc_40";
			public const string Notes = "Notes";
			/// <summary>
			/// SiteGUID and OrganizationGUID are names separate from the Site and Organization_Name
			/// columns above, each with its own constant.
			/// </summary>
			public const string SiteGUID = "SiteGUID";
			public const string OrganizationGUID = "OrganizationGUID";
		}

		/// <summary>
		/// Built once when the class is first used, holding the 53 Field values in declaration
		/// order: Fields[0] is "GUID", Fields[50] is "Notes" and Fields[52] is "OrganizationGUID".
		/// A column added to Field is not listed here unless it is also added to this array, and
		/// readonly fixes only the reference, so a write into any slot is seen by every reader.
		/// </summary>
		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.Circuit_Name, 
											Field.Circuit_Type, 
											Field.Site, 
											Field.Organization_Name, 
											Field.Organization_Path, 
											Field.Circuit_Description, 
											Field.Default_Needed_Paths, 
											Field.Trouble_Restoration_Priority, 
											Field.Bandwidth, 
											Field.Circuit_Misc_1, 
											Field.Circuit_Misc_2, 
											Field.Circuit_Misc_3, 
											Field.Circuit_Misc_4, 
											Field.Circuit_Misc_5, 
											Field.Circuit_Misc_6, 
											Field.Circuit_Misc_7, 
											Field.Circuit_Misc_8, 
											Field.Circuit_Misc_9, 
											Field.Circuit_Misc_10, 
											Field.Circuit_Misc_11, 
											Field.Circuit_Misc_12, 
											Field.Circuit_Misc_13, 
											Field.Circuit_Misc_14, 
											Field.Circuit_Misc_15, 
											Field.Circuit_Misc_16, 
											Field.Circuit_Misc_17, 
											Field.Circuit_Misc_18, 
											Field.Circuit_Misc_19, 
											Field.Circuit_Misc_20, 
											Field.Circuit_Misc_21, 
											Field.Circuit_Misc_22, 
											Field.Circuit_Misc_23, 
											Field.Circuit_Misc_24, 
											Field.Circuit_Misc_25, 
											Field.Circuit_Misc_26, 
											Field.Circuit_Misc_27, 
											Field.Circuit_Misc_28, 
											Field.Circuit_Misc_29, 
											Field.Circuit_Misc_30, 
											Field.Circuit_Misc_31, 
											Field.Circuit_Misc_32, 
											Field.Circuit_Misc_33, 
											Field.Circuit_Misc_34, 
											Field.Circuit_Misc_35, 
											Field.Circuit_Misc_36, 
											Field.Circuit_Misc_37, 
											Field.Circuit_Misc_38, 
											Field.Circuit_Misc_39, 
											Field.Circuit_Misc_40, 
											Field.Notes, 
											Field.SiteGUID, 
											Field.OrganizationGUID
										};

		#endregion


	}
}
#pragma warning restore 1591
