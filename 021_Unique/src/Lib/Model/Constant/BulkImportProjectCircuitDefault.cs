/*
 * Holds the name and the 53 columns of the per-project circuit defaults table, with Fields in
 * declaration order. There are twelve named columns, then Circuit_Misc_1 to Circuit_Misc_40, then
 * Notes. SiteGUID, OrganizationGUID and SubscriberGUID share names with columns of the staging
 * tables. TCOGuid is spelled differently from the other GUID columns.
 */
using System;

namespace Unique.Lib.Model.Constant
{
	public static class BulkImportProjectCircuitDefault
	{
		/// <summary>
		/// The table name equals the class name.
		/// </summary>
		public const string TableName = "BulkImportProjectCircuitDefault";

		/// <summary>
		/// All 53 names, in Field order. Circuit_Misc_n sits at index n + 11, so Circuit_Misc_1 is
		/// at 12 and Circuit_Misc_40 at 51, leaving Notes last at 52.
		/// </summary>
		public static readonly String[] Fields = new String[]
		{
			Field.GUID,
			Field.BulkImportProjectGUID,
			Field.CircuitTypeGUID,
			Field.SiteGUID,
			Field.OrganizationGUID,
			Field.SubscriberGUID,
			Field.TCOGuid,
			Field.Circuit_Description,
			Field.Default_Needed_Paths,
			Field.Trouble_Restoration_Priority,
			Field.Bandwidth,
			Field.Official,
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
		};

		/// <summary>
		/// Each value equals its identifier, and as consts the values are copied into calling
		/// assemblies when they are built.
		/// </summary>
		public static class Field
		{
			public const String GUID = "GUID";
			public const String BulkImportProjectGUID = "BulkImportProjectGUID";
			public const String CircuitTypeGUID = "CircuitTypeGUID";
			public const String SiteGUID = "SiteGUID";
			public const String OrganizationGUID = "OrganizationGUID";
			public const String SubscriberGUID = "SubscriberGUID";
			/// <summary>
			/// This name ends in Guid rather than GUID, so a column name made by appending GUID to
			/// a prefix does not produce this string.
			/// </summary>
			public const String TCOGuid = "TCOGuid";
			public const String Circuit_Description = "Circuit_Description";
			public const String Default_Needed_Paths = "Default_Needed_Paths";
			public const String Trouble_Restoration_Priority = "Trouble_Restoration_Priority";
			public const String Bandwidth = "Bandwidth";
			public const String Official = "Official";
			/// <summary>
			/// The forty misc columns are numbered 1 through 40 with no gaps, both here and in
			/// Fields.
			/// </summary>
			public const String Circuit_Misc_1 = "Circuit_Misc_1";
			public const String Circuit_Misc_2 = "Circuit_Misc_2";
			public const String Circuit_Misc_3 = "Circuit_Misc_3";
			public const String Circuit_Misc_4 = "Circuit_Misc_4";
			public const String Circuit_Misc_5 = "Circuit_Misc_5";
			public const String Circuit_Misc_6 = "Circuit_Misc_6";
			public const String Circuit_Misc_7 = "Circuit_Misc_7";
			public const String Circuit_Misc_8 = "Circuit_Misc_8";
			public const String Circuit_Misc_9 = "Circuit_Misc_9";
			public const String Circuit_Misc_10 = "Circuit_Misc_10";
			public const String Circuit_Misc_11 = "Circuit_Misc_11";
			public const String Circuit_Misc_12 = "Circuit_Misc_12";
			public const String Circuit_Misc_13 = "Circuit_Misc_13";
			public const String Circuit_Misc_14 = "Circuit_Misc_14";
			public const String Circuit_Misc_15 = "Circuit_Misc_15";
			public const String Circuit_Misc_16 = "Circuit_Misc_16";
			public const String Circuit_Misc_17 = "Circuit_Misc_17";
			public const String Circuit_Misc_18 = "Circuit_Misc_18";
			public const String Circuit_Misc_19 = "Circuit_Misc_19";
			public const String Circuit_Misc_20 = "Circuit_Misc_20";
			public const String Circuit_Misc_21 = "Circuit_Misc_21";
			public const String Circuit_Misc_22 = "Circuit_Misc_22";
			public const String Circuit_Misc_23 = "Circuit_Misc_23";
			public const String Circuit_Misc_24 = "Circuit_Misc_24";
			public const String Circuit_Misc_25 = "Circuit_Misc_25";
			public const String Circuit_Misc_26 = "Circuit_Misc_26";
			public const String Circuit_Misc_27 = "Circuit_Misc_27";
			public const String Circuit_Misc_28 = "Circuit_Misc_28";
			public const String Circuit_Misc_29 = "Circuit_Misc_29";
			public const String Circuit_Misc_30 = "Circuit_Misc_30";
			public const String Circuit_Misc_31 = "Circuit_Misc_31";
			public const String Circuit_Misc_32 = "Circuit_Misc_32";
			public const String Circuit_Misc_33 = "Circuit_Misc_33";
			public const String Circuit_Misc_34 = "Circuit_Misc_34";
			public const String Circuit_Misc_35 = "Circuit_Misc_35";
			public const String Circuit_Misc_36 = "Circuit_Misc_36";
			public const String Circuit_Misc_37 = "Circuit_Misc_37";
			public const String Circuit_Misc_38 = "Circuit_Misc_38";
			public const String Circuit_Misc_39 = "Circuit_Misc_39";
			public const String Circuit_Misc_40 = "Circuit_Misc_40";
			/// <summary>
			/// Notes follows the misc block, so adding Circuit_Misc_41 after Circuit_Misc_40 moves
			/// Notes to index 53.
			/// </summary>
			public const String Notes = "Notes";
		}
	}
}
