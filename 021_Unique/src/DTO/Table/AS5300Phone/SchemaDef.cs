/*
 * Holds the literal table and column names for AS5300Phone as compile-time constants. Both the
 * attribute arguments in the DTO and the name helpers read these constants.
 */
namespace Unique.DTO.Table.AS5300Phone {

	public class SchemaDef {

		/// <summary>
		/// This is also the prefix for every qualified column name that SchemaName builds, so
		/// changing it changes both the mapping and every "AS5300Phone.X" string.
		/// </summary>
		public const string TableOrViewName = "AS5300Phone";

        #region Column Definitions (FD means FieldDefinition)
            /// <summary>
            /// Values must match the column names exactly, underscores included, while the C#
            /// constant names drop them: FdEMailAddress is "EMail_Address".
            /// </summary>
            public const string FdGUID = "GUID";
            public const string FdSwitchGUID = "SwitchGUID";
            public const string FdDomain = "Domain";
            public const string FdType = "Type";
            public const string FdUserDirectoryNumber = "User_Directory_Number";
            public const string FdNumberPlanListingGuid = "NumberPlanListingGuid";
            public const string FdFirstName = "First_Name";
            public const string FdLastName = "Last_Name";
            public const string FdEMailAddress = "EMail_Address";
            public const string FdAS5300Port = "AS5300_Port";
            public const string FdAS5300CallPickupGroup = "AS5300_Call_Pickup_Group";
            public const string FdAS5300Misc1 = "AS5300_Misc_1";
            public const string FdAS5300Misc2 = "AS5300_Misc_2";
            public const string FdAS5300Misc3 = "AS5300_Misc_3";
            public const string FdAS5300Misc4 = "AS5300_Misc_4";
            public const string FdAS5300Misc5 = "AS5300_Misc_5";
            public const string FdSiteGUID = "SiteGUID";
            public const string FdOrganizationGUID = "OrganizationGUID";
            public const string FdPublishing = "Publishing";
        #endregion Column Definitions

	}

}
