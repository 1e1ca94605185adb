/*
 * Holds the name of the BuildingTerminalFrameList view and, as const strings, the names of its 37
 * columns, so other code can refer to a column through a constant instead of repeating the
 * literal. The class has no methods or instance state; each constant is the column name exactly as
 * the database spells it, underscores included.
 */
using System.Data.SqlTypes;

namespace Unique.DTO.View.BuildingTerminalFrameList
{
    public class SchemaDef
    {
        /// <summary>
        /// Because these are const fields, C# copies each value into every caller at compile time,
        /// so a renamed view or column reaches other assemblies only after they are rebuilt.
        /// </summary>
        public const string TableOrViewName = "BuildingTerminalFrameList";

        /// <summary>
        /// The constant names drop the underscores of the column names, so FdAreaorZone holds
        /// "Area_or_Zone" and FdAddressLine1 holds "Address_Line_1". Search by the column string as
        /// well as the constant when tracing where a column is used.
        /// </summary>
        public const string FdSite = "Site";
        public const string FdBuildingType = "Building_Type";
        public const string FdFrameName = "Frame_Name";
        public const string FdTerminalName = "Terminal_Name";
        public const string FdTerminalID = "Terminal_ID";
        public const string FdTerminalDescription = "Terminal_Description";
        public const string FdTerminalType = "Terminal_Type";
        public const string FdGUID = "GUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdBuildingName = "Building_Name";
        public const string FdDirectoryBuildingName = "Directory_Building_Name";
        public const string FdDescription = "Description";
        public const string FdBuildingTypeGUID = "BuildingTypeGUID";
        public const string FdAddressLine1 = "Address_Line_1";
        public const string FdAddressLine2 = "Address_Line_2";
        public const string FdAddressLine3 = "Address_Line_3";
        public const string FdAddressLine4 = "Address_Line_4";
        public const string FdHouseNumber = "House_Number";
        public const string FdPrefixDirectional = "Prefix_Directional";
        public const string FdStreetName = "Street_Name";
        public const string FdStreetSuffix = "Street_Suffix";
        public const string FdPostDirectional = "Post_Directional";
        public const string FdCity = "City";
        public const string FdState = "State";
        public const string FdCounty = "County";
        public const string FdCountry = "Country";
        public const string FdZIP = "ZIP";
        public const string FdAreaorZone = "Area_or_Zone";
        public const string FdLatitude = "Latitude";
        public const string FdLongitude = "Longitude";
        public const string FdElevation = "Elevation";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdBuildingMisc1 = "Building_Misc_1";
        public const string FdBuildingMisc2 = "Building_Misc_2";
        public const string FdBuildingMisc3 = "Building_Misc_3";
        public const string FdBuildingMisc4 = "Building_Misc_4";
        public const string FdBuildingMisc5 = "Building_Misc_5";
    }
}
