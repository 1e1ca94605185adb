/*
 * Maps the BuildingEmergencyResponseLocationList view, which lists an emergency location extension
 * with its floor and room, along with the building name, site name and site GUID. SchemaDef holds
 * the view and column names, and SchemaName returns each name bare or prefixed with the view name.
 * DTOBasic is the row object, whose Column attributes repeat those names for NPoco and for the
 * reflection layer. Query adds nothing to CommonQuery over DTOBasic.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.BuildingEmergencyResponseLocationList
{
    #region Table Schema

    /// <summary>
    /// SiteGUID comes last, after Room, in the constants, the helpers and the properties alike.
    /// This order does not affect mapping, because columns are matched by the names in the Column
    /// attributes.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "BuildingEmergencyResponseLocationList";

        public const string FdGUID = "GUID";


        public const string FdSite = "Site";


        public const string FdBuildingName = "Building_Name";


        public const string FdEmergencyLocationExtension = "Emergency_Location_Extension";


        public const string FdFloor = "Floor";

        public const string FdRoom = "Room";

        public const string FdSiteGUID = "SiteGUID";
    }

    /// <summary>
    /// Each Fn method returns the SchemaDef constant or, when includeTableName is true, the view
    /// name, a dot and the constant. For example, FnEmergencyLocationExtension(true) gives
    /// "BuildingEmergencyResponseLocationList.Emergency_Location_Extension".
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            var colName = SchemaDef.FdGUID;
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

        public string FnEmergencyLocationExtension(bool includeTableName = false)
        {
            var colName = SchemaDef.FdEmergencyLocationExtension;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnFloor(bool includeTableName = false)
        {
            var colName = SchemaDef.FdFloor;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnRoom(bool includeTableName = false)
        {
            var colName = SchemaDef.FdRoom;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnSiteGUID(bool includeTableName = false)
        {
            var colName = SchemaDef.FdSiteGUID;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }
    }

    #endregion

    #region DTO 

    /// <summary>
    /// Floor and Room are strings, so they are compared as text: in ordinal order, a floor "10"
    /// sorts before "2".
    /// </summary>
    [Serializable]
    [TableOrView("BuildingEmergencyResponseLocationList")]
    [TableName("BuildingEmergencyResponseLocationList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Lib.NPoco.Column("GUID")]
        [Utilities.DTO.Reflection.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("Site")]
        [Utilities.DTO.Reflection.Column("Site")]
        public string Site { get; set; }

        [Unique.Lib.NPoco.Column("Building_Name")]
        [Utilities.DTO.Reflection.Column("Building_Name")]
        public string BuildingName { get; set; }

        [Unique.Lib.NPoco.Column("Emergency_Location_Extension")]
        [Utilities.DTO.Reflection.Column("Emergency_Location_Extension")]
        public string EmergencyLocationExtension { get; set; }

        [Unique.Lib.NPoco.Column("Floor")]
        [Utilities.DTO.Reflection.Column("Floor")]
        public string Floor { get; set; }

        [Unique.Lib.NPoco.Column("Room")]
        [Utilities.DTO.Reflection.Column("Room")]
        public string Room { get; set; }

        [Unique.Lib.NPoco.Column("SiteGUID")]
        [Utilities.DTO.Reflection.Column("SiteGUID")]
        public System.Guid SiteGUID { get; set; }

        /// <summary>
        /// Shallow copy made with MemberwiseClone; because the only properties are Guid and string
        /// values, the copy shares nothing mutable with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Declares nothing itself: all behaviour comes from CommonQuery over this file's DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {

    }

    #endregion
}
