/*
 * Maps the BuildingDisplayList view. Its rows carry a building's name, type, description, five
 * misc fields, address lines, coordinates and switch name, together with a site name and site
 * GUID. SchemaDef keeps the view and column names as constants, and SchemaName wraps each name in
 * a method that returns it bare or prefixed with the view name. DTOBasic is the row object, and
 * each of its properties repeats the same name in two Column attributes. Query takes all its
 * behaviour from CommonQuery over DTOBasic. The three lists must stay in step, or a helper and a
 * mapped property will name different columns.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.BuildingDisplayList
{
    #region Table Schema

    /// <summary>
    /// Each constant matches the name given in both Column attributes of the matching DTOBasic
    /// property; for example, FdAreaorZone and AreaorZone both use "Area_or_Zone". The class
    /// declares 27 column constants, and SchemaName and DTOBasic have exactly one member for each.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Besides naming the view, this value is the prefix that every SchemaName method adds when
        /// includeTableName is true.
        /// </summary>
        public const string TableOrViewName = "BuildingDisplayList";

        public const string FdGUID = "GUID";

        public const string FdSiteGUID = "SiteGUID";


        public const string FdSite = "Site";


        public const string FdBuildingName = "Building_Name";

        public const string FdBuildingType = "Building_Type";


        public const string FdDescription = "Description";


        public const string FdDirectoryBuildingName = "Directory_Building_Name";


        public const string FdBuildingMisc1 = "Building_Misc_1";


        public const string FdBuildingMisc2 = "Building_Misc_2";


        public const string FdBuildingMisc3 = "Building_Misc_3";


        public const string FdBuildingMisc4 = "Building_Misc_4";


        public const string FdBuildingMisc5 = "Building_Misc_5";


        public const string FdAddressLine1 = "Address_Line_1";


        public const string FdAddressLine2 = "Address_Line_2";


        public const string FdAddressLine3 = "Address_Line_3";


        public const string FdAddressLine4 = "Address_Line_4";


        public const string FdCity = "City";


        public const string FdState = "State";


        public const string FdCounty = "County";

        public const string FdCountry = "Country";


        public const string FdZIP = "ZIP";


        public const string FdAreaorZone = "Area_or_Zone";


        public const string FdLatitude = "Latitude";


        public const string FdLongitude = "Longitude";


        public const string FdElevation = "Elevation";

        public const string FdSwitchName = "Switch_Name";
    }

    /// <summary>
    /// Builds column names for SQL text. Each Fn method starts from the matching SchemaDef constant
    /// and, only when includeTableName is true, prepends the view name and a dot. The class holds
    /// no state, so one instance can be shared freely. Names come back as plain text, with no
    /// quotes or brackets added.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same constant as SchemaDef.TableOrViewName, for callers that work through a
        /// SchemaName instance rather than the constants.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Example: FnGUID() returns "GUID" and FnGUID(true) returns "BuildingDisplayList.GUID".
        /// The qualified form keeps the column unambiguous when the view is joined with another
        /// source that also has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var colName = SchemaDef.FdGUID;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        /// <summary>
        /// FnSiteGUID(true) yields "BuildingDisplayList.SiteGUID"; leaving the argument out gives
        /// the default of false and the bare name.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            var colName = SchemaDef.FdSiteGUID;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnSite(bool includeTableName = false)
        {
            var colName = SchemaDef.FdSite;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnBuildingName(bool includeTableName = false)
        {
            var colName = SchemaDef.FdBuildingName;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnBuildingType(bool includeTableName = false)
        {
            var colName = SchemaDef.FdBuildingType;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnDescription(bool includeTableName = false)
        {
            var colName = SchemaDef.FdDescription;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnDirectoryBuildingName(bool includeTableName = false)
        {
            var colName = SchemaDef.FdDirectoryBuildingName;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        /// <summary>
        /// The five misc helpers differ only in their digit; for example, FnBuildingMisc3(true)
        /// gives "BuildingDisplayList.Building_Misc_3".
        /// </summary>
        public string FnBuildingMisc1(bool includeTableName = false)
        {
            var colName = SchemaDef.FdBuildingMisc1;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnBuildingMisc2(bool includeTableName = false)
        {
            var colName = SchemaDef.FdBuildingMisc2;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnBuildingMisc3(bool includeTableName = false)
        {
            var colName = SchemaDef.FdBuildingMisc3;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnBuildingMisc4(bool includeTableName = false)
        {
            var colName = SchemaDef.FdBuildingMisc4;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnBuildingMisc5(bool includeTableName = false)
        {
            var colName = SchemaDef.FdBuildingMisc5;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        /// <summary>
        /// The column names keep their underscores, so FnAddressLine1() yields "Address_Line_1",
        /// not the property name AddressLine1.
        /// </summary>
        public string FnAddressLine1(bool includeTableName = false)
        {
            var colName = SchemaDef.FdAddressLine1;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnAddressLine2(bool includeTableName = false)
        {
            var colName = SchemaDef.FdAddressLine2;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnAddressLine3(bool includeTableName = false)
        {
            var colName = SchemaDef.FdAddressLine3;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnAddressLine4(bool includeTableName = false)
        {
            var colName = SchemaDef.FdAddressLine4;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnCity(bool includeTableName = false)
        {
            var colName = SchemaDef.FdCity;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnState(bool includeTableName = false)
        {
            var colName = SchemaDef.FdState;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnCounty(bool includeTableName = false)
        {
            var colName = SchemaDef.FdCounty;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnCountry(bool includeTableName = false)
        {
            var colName = SchemaDef.FdCountry;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnZIP(bool includeTableName = false)
        {
            var colName = SchemaDef.FdZIP;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        /// <summary>
        /// The method name drops the underscores, but the column keeps them: FnAreaorZone() returns
        /// "Area_or_Zone".
        /// </summary>
        public string FnAreaorZone(bool includeTableName = false)
        {
            var colName = SchemaDef.FdAreaorZone;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        /// <summary>
        /// This and the next two helpers return only names; the values those columns hold are
        /// nullable doubles on DTOBasic.
        /// </summary>
        public string FnLatitude(bool includeTableName = false)
        {
            var colName = SchemaDef.FdLatitude;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnLongitude(bool includeTableName = false)
        {
            var colName = SchemaDef.FdLongitude;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnElevation(bool includeTableName = false)
        {
            var colName = SchemaDef.FdElevation;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        /// <summary>
        /// This is the last helper; together the Fn methods cover every SchemaDef column once.
        /// </summary>
        public string FnSwitchName(bool includeTableName = false)
        {
            var colName = SchemaDef.FdSwitchName;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }
    }

    #endregion

    #region DTO 

    /// <summary>
    /// This is the row object for one BuildingDisplayList record. With ExplicitColumns, NPoco maps
    /// only properties that carry its Column attribute, so a new property must have that attribute
    /// to be read or written. The second Column attribute comes from Utilities.DTO.Reflection and
    /// is given the same column name. Every property is a Guid, a string or a nullable double, so
    /// the type can be marked Serializable.
    /// </summary>
    [Serializable]
    [TableOrView("BuildingDisplayList")]
    [TableName("BuildingDisplayList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID and SiteGUID are plain Guid values, not nullable, unlike the coordinate columns
        /// further down.
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Utilities.DTO.Reflection.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("SiteGUID")]
        [Utilities.DTO.Reflection.Column("SiteGUID")]
        public System.Guid SiteGUID { get; set; }

        [Unique.Lib.NPoco.Column("Site")]
        [Utilities.DTO.Reflection.Column("Site")]
        public string Site { get; set; }

        /// <summary>
        /// The property names drop the underscores of the column names, so BuildingName maps to
        /// Building_Name. Under ExplicitColumns, the column used is the one named in the attribute
        /// text, not the property name.
        /// </summary>
        [Unique.Lib.NPoco.Column("Building_Name")]
        [Utilities.DTO.Reflection.Column("Building_Name")]
        public string BuildingName { get; set; }

        [Unique.Lib.NPoco.Column("Building_Type")]
        [Utilities.DTO.Reflection.Column("Building_Type")]
        public string BuildingType { get; set; }

        [Unique.Lib.NPoco.Column("Description")]
        [Utilities.DTO.Reflection.Column("Description")]
        public string Description { get; set; }

        [Unique.Lib.NPoco.Column("Directory_Building_Name")]
        [Utilities.DTO.Reflection.Column("Directory_Building_Name")]
        public string DirectoryBuildingName { get; set; }

        /// <summary>
        /// The misc columns are free strings with no typed meaning here; as with the other string
        /// columns, each one may be null.
        /// </summary>
        [Unique.Lib.NPoco.Column("Building_Misc_1")]
        [Utilities.DTO.Reflection.Column("Building_Misc_1")]
        public string BuildingMisc1 { get; set; }

        [Unique.Lib.NPoco.Column("Building_Misc_2")]
        [Utilities.DTO.Reflection.Column("Building_Misc_2")]
        public string BuildingMisc2 { get; set; }

        [Unique.Lib.NPoco.Column("Building_Misc_3")]
        [Utilities.DTO.Reflection.Column("Building_Misc_3")]
        public string BuildingMisc3 { get; set; }

        [Unique.Lib.NPoco.Column("Building_Misc_4")]
        [Utilities.DTO.Reflection.Column("Building_Misc_4")]
        public string BuildingMisc4 { get; set; }

        [Unique.Lib.NPoco.Column("Building_Misc_5")]
        [Utilities.DTO.Reflection.Column("Building_Misc_5")]
        public string BuildingMisc5 { get; set; }

        [Unique.Lib.NPoco.Column("Address_Line_1")]
        [Utilities.DTO.Reflection.Column("Address_Line_1")]
        public string AddressLine1 { get; set; }

        [Unique.Lib.NPoco.Column("Address_Line_2")]
        [Utilities.DTO.Reflection.Column("Address_Line_2")]
        public string AddressLine2 { get; set; }

        [Unique.Lib.NPoco.Column("Address_Line_3")]
        [Utilities.DTO.Reflection.Column("Address_Line_3")]
        public string AddressLine3 { get; set; }

        [Unique.Lib.NPoco.Column("Address_Line_4")]
        [Utilities.DTO.Reflection.Column("Address_Line_4")]
        public string AddressLine4 { get; set; }

        [Unique.Lib.NPoco.Column("City")]
        [Utilities.DTO.Reflection.Column("City")]
        public string City { get; set; }

        [Unique.Lib.NPoco.Column("State")]
        [Utilities.DTO.Reflection.Column("State")]
        public string State { get; set; }

        [Unique.Lib.NPoco.Column("County")]
        [Utilities.DTO.Reflection.Column("County")]
        public string County { get; set; }

        [Unique.Lib.NPoco.Column("Country")]
        [Utilities.DTO.Reflection.Column("Country")]
        public string Country { get; set; }

        [Unique.Lib.NPoco.Column("ZIP")]
        [Utilities.DTO.Reflection.Column("ZIP")]
        public string ZIP { get; set; }

        [Unique.Lib.NPoco.Column("Area_or_Zone")]
        [Utilities.DTO.Reflection.Column("Area_or_Zone")]
        public string AreaorZone { get; set; }

        /// <summary>
        /// Latitude, Longitude and Elevation are nullable doubles, so a row without a value comes
        /// back as null rather than 0. Callers must check HasValue before doing arithmetic with
        /// them.
        /// </summary>
        [Unique.Lib.NPoco.Column("Latitude")]
        [Utilities.DTO.Reflection.Column("Latitude")]
        public double? Latitude { get; set; }

        [Unique.Lib.NPoco.Column("Longitude")]
        [Utilities.DTO.Reflection.Column("Longitude")]
        public double? Longitude { get; set; }

        [Unique.Lib.NPoco.Column("Elevation")]
        [Utilities.DTO.Reflection.Column("Elevation")]
        public double? Elevation { get; set; }

        [Unique.Lib.NPoco.Column("Switch_Name")]
        [Utilities.DTO.Reflection.Column("Switch_Name")]
        public string SwitchName { get; set; }

        /// <summary>
        /// Returns a shallow copy made with MemberwiseClone. Every property is a Guid, a nullable
        /// double or an immutable string, so the copy shares no mutable state with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Declares no members of its own: every query operation comes from CommonQuery, with this
    /// file's DTOBasic as the row type.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {

    }

    #endregion
}
