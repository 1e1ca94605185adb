/*
 * Holds the table name and the column names of the Building table as compile-time string
 * constants, so code that builds queries or mappings can refer to each column through one symbol
 * instead of repeating the literal text. Only names are held here: no row type, comparer or query
 * helper sits alongside them in this file.
 */
using System.Linq.Expressions;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.Building
{
    public class SchemaDef
    {
        /// <summary>
        /// These are const, so their values are copied into each calling assembly at build time;
        /// changing one means rebuilding those callers as well.
        /// </summary>
        public const string TableOrViewName = "Building";

        /// <summary>
        /// Each Fd constant is the exact column spelling, underscores included, and carries no
        /// table prefix; for example, FdAddressLine1 is Address_Line_1.
        /// </summary>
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
