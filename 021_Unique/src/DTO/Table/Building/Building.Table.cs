/*
 * Maps the Building table: a named building at a site, with a building type, free-form address
 * lines, a split street address, coordinates, an optional switch reference and five miscellaneous
 * text columns. SchemaName returns each column name either bare or prefixed with "Building.".
 * DTOBasic binds every property to a column for two mapping layers, Compare checks two rows field
 * by field, and Query returns a helper typed with DTOBasic and SchemaName. Rows are keyed by the
 * pair Building_Name and SiteGUID, while GUID is an ordinary column. Column names are repeated as
 * literals throughout, so they must change together.
 */
using Newtonsoft.Json;
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.Building
{
    /// <summary>
    /// Each method returns the bare column name when includeTableName is false and a fixed
    /// "Building."-prefixed literal when it is true.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same table name used in the TableOrViewAttribute and the TableName attribute
        /// on DTOBasic. The qualified strings below hard-code it rather than calling this method,
        /// so a rename has to touch every one of them.
        /// </summary>
        public string TableOrViewName()
        {
            return "Building";
        }

        /// <summary>
        /// Example: FnGUID() returns "GUID" and FnGUID(true) returns "Building.GUID". Use the
        /// qualified form when the same SQL statement also reads a table with its own GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var ret = "GUID";
            if (includeTableName)
            {
                ret = "Building.GUID";
            }
            return ret;
        }

        /// <summary>
        /// SiteGUID is one of the two key columns declared on DTOBasic. FnSiteGUID(true) gives
        /// "Building.SiteGUID".
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            var ret = "SiteGUID";
            if (includeTableName)
            {
                ret = "Building.SiteGUID";
            }
            return ret;
        }

        /// <summary>
        /// The database column is Building_Name, with an underscore, while the property is
        /// BuildingName. SQL text must take the name from here or from the Column attribute, not
        /// from the property name.
        /// </summary>
        public string FnBuildingName(bool includeTableName = false)
        {
            var ret = "Building_Name";
            if (includeTableName)
            {
                ret = "Building.Building_Name";
            }
            return ret;
        }

        /// <summary>
        /// Directory_Building_Name is a separate column from Building_Name, and only Building_Name
        /// belongs to the key.
        /// </summary>
        public string FnDirectoryBuildingName(bool includeTableName = false)
        {
            var ret = "Directory_Building_Name";
            if (includeTableName)
            {
                ret = "Building.Directory_Building_Name";
            }
            return ret;
        }

        public string FnDescription(bool includeTableName = false)
        {
            var ret = "Description";
            if (includeTableName)
            {
                ret = "Building.Description";
            }
            return ret;
        }

        public string FnBuildingTypeGUID(bool includeTableName = false)
        {
            var ret = "BuildingTypeGUID";
            if (includeTableName)
            {
                ret = "Building.BuildingTypeGUID";
            }
            return ret;
        }

        public string FnAddressLine1(bool includeTableName = false)
        {
            var ret = "Address_Line_1";
            if (includeTableName)
            {
                ret = "Building.Address_Line_1";
            }
            return ret;
        }

        public string FnAddressLine2(bool includeTableName = false)
        {
            var ret = "Address_Line_2";
            if (includeTableName)
            {
                ret = "Building.Address_Line_2";
            }
            return ret;
        }

        public string FnAddressLine3(bool includeTableName = false)
        {
            var ret = "Address_Line_3";
            if (includeTableName)
            {
                ret = "Building.Address_Line_3";
            }
            return ret;
        }

        public string FnAddressLine4(bool includeTableName = false)
        {
            var ret = "Address_Line_4";
            if (includeTableName)
            {
                ret = "Building.Address_Line_4";
            }
            return ret;
        }

        /// <summary>
        /// House_Number through Post_Directional hold the street address split into parts. They are
        /// separate columns from the free-form Address_Line_1 to Address_Line_4 above.
        /// </summary>
        public string FnHouseNumber(bool includeTableName = false)
        {
            var ret = "House_Number";
            if (includeTableName)
            {
                ret = "Building.House_Number";
            }
            return ret;
        }

        public string FnPrefixDirectional(bool includeTableName = false)
        {
            var ret = "Prefix_Directional";
            if (includeTableName)
            {
                ret = "Building.Prefix_Directional";
            }
            return ret;
        }

        public string FnStreetName(bool includeTableName = false)
        {
            var ret = "Street_Name";
            if (includeTableName)
            {
                ret = "Building.Street_Name";
            }
            return ret;
        }

        public string FnStreetSuffix(bool includeTableName = false)
        {
            var ret = "Street_Suffix";
            if (includeTableName)
            {
                ret = "Building.Street_Suffix";
            }
            return ret;
        }

        public string FnPostDirectional(bool includeTableName = false)
        {
            var ret = "Post_Directional";
            if (includeTableName)
            {
                ret = "Building.Post_Directional";
            }
            return ret;
        }

        public string FnCity(bool includeTableName = false)
        {
            var ret = "City";
            if (includeTableName)
            {
                ret = "Building.City";
            }
            return ret;
        }

        public string FnState(bool includeTableName = false)
        {
            var ret = "State";
            if (includeTableName)
            {
                ret = "Building.State";
            }
            return ret;
        }

        public string FnCounty(bool includeTableName = false)
        {
            var ret = "County";
            if (includeTableName)
            {
                ret = "Building.County";
            }
            return ret;
        }

        public string FnCountry(bool includeTableName = false)
        {
            var ret = "Country";
            if (includeTableName)
            {
                ret = "Building.Country";
            }
            return ret;
        }

        /// <summary>
        /// ZIP maps to a string property, so values keep leading zeros and any extended format as
        /// stored.
        /// </summary>
        public string FnZIP(bool includeTableName = false)
        {
            var ret = "ZIP";
            if (includeTableName)
            {
                ret = "Building.ZIP";
            }
            return ret;
        }

        /// <summary>
        /// Note the lower-case "or" in Area_or_Zone. The property name AreaorZone keeps it too, so
        /// a search for AreaOrZone will not find it.
        /// </summary>
        public string FnAreaorZone(bool includeTableName = false)
        {
            var ret = "Area_or_Zone";
            if (includeTableName)
            {
                ret = "Building.Area_or_Zone";
            }
            return ret;
        }

        public string FnLatitude(bool includeTableName = false)
        {
            var ret = "Latitude";
            if (includeTableName)
            {
                ret = "Building.Latitude";
            }
            return ret;
        }

        public string FnLongitude(bool includeTableName = false)
        {
            var ret = "Longitude";
            if (includeTableName)
            {
                ret = "Building.Longitude";
            }
            return ret;
        }

        public string FnElevation(bool includeTableName = false)
        {
            var ret = "Elevation";
            if (includeTableName)
            {
                ret = "Building.Elevation";
            }
            return ret;
        }

        /// <summary>
        /// SwitchGUID maps to a nullable Guid in DTOBasic, so unlike SiteGUID and BuildingTypeGUID
        /// it may be absent.
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            var ret = "SwitchGUID";
            if (includeTableName)
            {
                ret = "Building.SwitchGUID";
            }
            return ret;
        }

        public string FnBuildingMisc1(bool includeTableName = false)
        {
            var ret = "Building_Misc_1";
            if (includeTableName)
            {
                ret = "Building.Building_Misc_1";
            }
            return ret;
        }

        public string FnBuildingMisc2(bool includeTableName = false)
        {
            var ret = "Building_Misc_2";
            if (includeTableName)
            {
                ret = "Building.Building_Misc_2";
            }
            return ret;
        }

        public string FnBuildingMisc3(bool includeTableName = false)
        {
            var ret = "Building_Misc_3";
            if (includeTableName)
            {
                ret = "Building.Building_Misc_3";
            }
            return ret;
        }

        public string FnBuildingMisc4(bool includeTableName = false)
        {
            var ret = "Building_Misc_4";
            if (includeTableName)
            {
                ret = "Building.Building_Misc_4";
            }
            return ret;
        }

        /// <summary>
        /// Last of the five numbered miscellaneous text columns. Each FnBuildingMiscN pairs with
        /// the property BuildingMiscN and the column Building_Misc_N.
        /// </summary>
        public string FnBuildingMisc5(bool includeTableName = false)
        {
            var ret = "Building_Misc_5";
            if (includeTableName)
            {
                ret = "Building.Building_Misc_5";
            }
            return ret;
        }
    }
    /// <summary>
    /// Row class for the table. The NPoco PrimaryKey attribute names the composite key
    /// "Building_Name,SiteGUID" as one comma-separated string. The reflection PrimaryKey attribute
    /// sits on the SiteGUID and BuildingName properties to match. GUID carries neither attribute,
    /// even though the class implements GUIDField, so any change to the key must update both
    /// attribute sets.
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("Building")]
    [Unique.Lib.NPoco.TableName("Building")]
    [Unique.Lib.NPoco.PrimaryKey("Building_Name,SiteGUID")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, GUIDField
    {
        /// <summary>
        /// Not marked as key. As a value type it holds Guid.Empty on a new instance until it is
        /// set.
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public System.Guid GUID { get; set; }
        /// <summary>
        /// First property flagged as key by the reflection attribute. It is a non-nullable Guid, so
        /// an unset site reads Guid.Empty rather than null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        public System.Guid SiteGUID { get; set; }
        /// <summary>
        /// Second key column. As a string it is null on a fresh instance, so it has to be set
        /// together with SiteGUID before the row can be identified by its key.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Lib.NPoco.Column("Building_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Building_Name")]
        public string BuildingName { get; set; }
        [Unique.Lib.NPoco.Column("Directory_Building_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Directory_Building_Name")]
        public string DirectoryBuildingName { get; set; }
        [Unique.Lib.NPoco.Column("Description")]
        [Unique.Utilities.DTO.Reflection.Column("Description")]
        public string Description { get; set; }
        [Unique.Lib.NPoco.Column("BuildingTypeGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BuildingTypeGUID")]
        public System.Guid BuildingTypeGUID { get; set; }
        [Unique.Lib.NPoco.Column("Address_Line_1")]
        [Unique.Utilities.DTO.Reflection.Column("Address_Line_1")]
        public string AddressLine1 { get; set; }
        [Unique.Lib.NPoco.Column("Address_Line_2")]
        [Unique.Utilities.DTO.Reflection.Column("Address_Line_2")]
        public string AddressLine2 { get; set; }
        [Unique.Lib.NPoco.Column("Address_Line_3")]
        [Unique.Utilities.DTO.Reflection.Column("Address_Line_3")]
        public string AddressLine3 { get; set; }
        [Unique.Lib.NPoco.Column("Address_Line_4")]
        [Unique.Utilities.DTO.Reflection.Column("Address_Line_4")]
        public string AddressLine4 { get; set; }
        /// <summary>
        /// The split address parts are all strings, so a house number such as "12B" fits without
        /// conversion.
        /// </summary>
        [Unique.Lib.NPoco.Column("House_Number")]
        [Unique.Utilities.DTO.Reflection.Column("House_Number")]
        public string HouseNumber { get; set; }
        [Unique.Lib.NPoco.Column("Prefix_Directional")]
        [Unique.Utilities.DTO.Reflection.Column("Prefix_Directional")]
        public string PrefixDirectional { get; set; }
        [Unique.Lib.NPoco.Column("Street_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Street_Name")]
        public string StreetName { get; set; }
        [Unique.Lib.NPoco.Column("Street_Suffix")]
        [Unique.Utilities.DTO.Reflection.Column("Street_Suffix")]
        public string StreetSuffix { get; set; }
        [Unique.Lib.NPoco.Column("Post_Directional")]
        [Unique.Utilities.DTO.Reflection.Column("Post_Directional")]
        public string PostDirectional { get; set; }
        [Unique.Lib.NPoco.Column("City")]
        [Unique.Utilities.DTO.Reflection.Column("City")]
        public string City { get; set; }
        [Unique.Lib.NPoco.Column("State")]
        [Unique.Utilities.DTO.Reflection.Column("State")]
        public string State { get; set; }
        [Unique.Lib.NPoco.Column("County")]
        [Unique.Utilities.DTO.Reflection.Column("County")]
        public string County { get; set; }
        [Unique.Lib.NPoco.Column("Country")]
        [Unique.Utilities.DTO.Reflection.Column("Country")]
        public string Country { get; set; }
        [Unique.Lib.NPoco.Column("ZIP")]
        [Unique.Utilities.DTO.Reflection.Column("ZIP")]
        public string ZIP { get; set; }
        [Unique.Lib.NPoco.Column("Area_or_Zone")]
        [Unique.Utilities.DTO.Reflection.Column("Area_or_Zone")]
        public string AreaorZone { get; set; }
        /// <summary>
        /// Latitude, Longitude and Elevation are nullable doubles, so a building with no
        /// coordinates reads null rather than 0.
        /// </summary>
        [Unique.Lib.NPoco.Column("Latitude")]
        [Unique.Utilities.DTO.Reflection.Column("Latitude")]
        public System.Nullable<double> Latitude { get; set; }
        [Unique.Lib.NPoco.Column("Longitude")]
        [Unique.Utilities.DTO.Reflection.Column("Longitude")]
        public System.Nullable<double> Longitude { get; set; }
        [Unique.Lib.NPoco.Column("Elevation")]
        [Unique.Utilities.DTO.Reflection.Column("Elevation")]
        public System.Nullable<double> Elevation { get; set; }
        /// <summary>
        /// Nullable, so a building need not reference a switch. BuildingTypeGUID above is not
        /// nullable and defaults to Guid.Empty.
        /// </summary>
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        public System.Nullable<System.Guid> SwitchGUID { get; set; }
        [Unique.Lib.NPoco.Column("Building_Misc_1")]
        [Unique.Utilities.DTO.Reflection.Column("Building_Misc_1")]
        public string BuildingMisc1 { get; set; }
        [Unique.Lib.NPoco.Column("Building_Misc_2")]
        [Unique.Utilities.DTO.Reflection.Column("Building_Misc_2")]
        public string BuildingMisc2 { get; set; }
        [Unique.Lib.NPoco.Column("Building_Misc_3")]
        [Unique.Utilities.DTO.Reflection.Column("Building_Misc_3")]
        public string BuildingMisc3 { get; set; }
        [Unique.Lib.NPoco.Column("Building_Misc_4")]
        [Unique.Utilities.DTO.Reflection.Column("Building_Misc_4")]
        public string BuildingMisc4 { get; set; }
        [Unique.Lib.NPoco.Column("Building_Misc_5")]
        [Unique.Utilities.DTO.Reflection.Column("Building_Misc_5")]
        public string BuildingMisc5 { get; set; }

        /// <summary>
        /// Shallow copy via MemberwiseClone. The string properties are shared with the original,
        /// but strings are immutable, so assigning a new value on the copy leaves the original
        /// unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Field-by-field equality for two Building rows. It compares all 30 properties, not just the
    /// key pair Building_Name and SiteGUID.
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Returns false at the first property that differs, in declaration order, and true only if
        /// all 30 are equal. Both arguments must be non-null, or reading first.GUID throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // GUID is compared even though it is not part of the key, so two rows with the same
            // Building_Name and SiteGUID but different GUIDs do not match.
            if (first.GUID != second.GUID)
                return false;
            if (first.SiteGUID != second.SiteGUID)
                return false;
            // String comparisons here are ordinal and case-sensitive: "Main" and "MAIN" differ,
            // and null equals only null.
            if (first.BuildingName != second.BuildingName)
                return false;
            if (first.DirectoryBuildingName != second.DirectoryBuildingName)
                return false;
            if (first.Description != second.Description)
                return false;
            if (first.BuildingTypeGUID != second.BuildingTypeGUID)
                return false;
            if (first.AddressLine1 != second.AddressLine1)
                return false;
            if (first.AddressLine2 != second.AddressLine2)
                return false;
            if (first.AddressLine3 != second.AddressLine3)
                return false;
            if (first.AddressLine4 != second.AddressLine4)
                return false;
            if (first.HouseNumber != second.HouseNumber)
                return false;
            if (first.PrefixDirectional != second.PrefixDirectional)
                return false;
            if (first.StreetName != second.StreetName)
                return false;
            if (first.StreetSuffix != second.StreetSuffix)
                return false;
            if (first.PostDirectional != second.PostDirectional)
                return false;
            if (first.City != second.City)
                return false;
            if (first.State != second.State)
                return false;
            if (first.County != second.County)
                return false;
            if (first.Country != second.Country)
                return false;
            if (first.ZIP != second.ZIP)
                return false;
            if (first.AreaorZone != second.AreaorZone)
                return false;
            // Lifted nullable comparison: two nulls match, and a null never matches a number.
            // Otherwise the doubles must be exactly equal, so 40.7 and 40.70000001 differ.
            if (first.Latitude != second.Latitude)
                return false;
            if (first.Longitude != second.Longitude)
                return false;
            if (first.Elevation != second.Elevation)
                return false;
            // Nullable Guid comparison: both null is a match, and one null against a set value is
            // not.
            if (first.SwitchGUID != second.SwitchGUID)
                return false;
            if (first.BuildingMisc1 != second.BuildingMisc1)
                return false;
            if (first.BuildingMisc2 != second.BuildingMisc2)
                return false;
            if (first.BuildingMisc3 != second.BuildingMisc3)
                return false;
            if (first.BuildingMisc4 != second.BuildingMisc4)
                return false;
            if (first.BuildingMisc5 != second.BuildingMisc5)
                return false;
            return true;
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call returns a new InstanceTableQuery typed with DTOBasic and this file's
        /// SchemaName, which ties the helper to the Building row class and its column-name methods.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
