/*
 * Holds compile-time string constants naming the CrossConnect table and each of its columns, so
 * other code can refer to a column through a constant instead of repeating the literal. Because
 * these are const, their values are copied into every assembly that uses them, so renaming a
 * column means rebuilding those callers as well as this class.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using static Unique.Utilities.Extensions;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.CrossConnect
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CrossConnect";
        public const string FdGUID = "GUID";
        public const string FdAssignmentGUID = "AssignmentGUID";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdAlternateLocation = "Alternate_Location";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
        public const string FdDedicatedPlant = "Dedicated_Plant";
        public const string FdDedicatedPortGUID = "DedicatedPortGUID";
        public const string FdLatitude = "Latitude";
        public const string FdLongitude = "Longitude";
        public const string FdElevation = "Elevation";
        public const string FdConnectivityMisc1 = "Connectivity_Misc_1";
        public const string FdConnectivityMisc2 = "Connectivity_Misc_2";
        public const string FdConnectivityMisc3 = "Connectivity_Misc_3";
        public const string FdIncludeIn911 = "Include_In_911";
    }
}
