/*
 * Maps rows of the SP_AllSets view onto a typed class that is read through NPoco and the project's
 * own reflection layer. SchemaDef holds the view and column names as constants. SchemaName returns
 * those names at run time, with an optional view-name prefix. DTOBasic carries one row, and each
 * of its properties is tied to its column by two attributes that read the same constant. Query
 * binds the inherited CommonQuery behaviour to DTOBasic.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SPAllSets
{
    /// <summary>
    /// These are const strings because attribute arguments on DTOBasic must be compile-time values.
    /// Changing a name here updates both mapping attributes of that property at once.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "SP_AllSets";
        public const string FdGUID = "GUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
        public const string FdJack = "Jack";
        public const string FdPrimaryNumber = "Primary_Number";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdDeviceType = "DeviceType";
    }

    /// <summary>
    /// Every method follows one rule: it returns the bare column name by default, or the view name,
    /// a dot and the column when includeTableName is true. For example, FnPrimaryNumber(true) gives
    /// SP_AllSets.Primary_Number. No quoting is added and no state is kept between calls.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return SchemaDef.TableOrViewName; }
        public string FnGUID(bool includeTableName = false) { string result = SchemaDef.FdGUID; if (includeTableName) { result = TableOrViewName() + "." + result; } return result; }
        public string FnSiteGUID(bool includeTableName = false) { string result = SchemaDef.FdSiteGUID; if (includeTableName) { result = TableOrViewName() + "." + result; } return result; }
        public string FnOrganizationGUID(bool includeTableName = false) { string result = SchemaDef.FdOrganizationGUID; if (includeTableName) { result = TableOrViewName() + "." + result; } return result; }
        public string FnBuildingGUID(bool includeTableName = false) { string result = SchemaDef.FdBuildingGUID; if (includeTableName) { result = TableOrViewName() + "." + result; } return result; }
        public string FnFloor(bool includeTableName = false) { string result = SchemaDef.FdFloor; if (includeTableName) { result = TableOrViewName() + "." + result; } return result; }
        public string FnRoom(bool includeTableName = false) { string result = SchemaDef.FdRoom; if (includeTableName) { result = TableOrViewName() + "." + result; } return result; }
        public string FnJack(bool includeTableName = false) { string result = SchemaDef.FdJack; if (includeTableName) { result = TableOrViewName() + "." + result; } return result; }
        public string FnPrimaryNumber(bool includeTableName = false) { string result = SchemaDef.FdPrimaryNumber; if (includeTableName) { result = TableOrViewName() + "." + result; } return result; }
        public string FnSubscriberGUID(bool includeTableName = false) { string result = SchemaDef.FdSubscriberGUID; if (includeTableName) { result = TableOrViewName() + "." + result; } return result; }
        public string FnSwitchGUID(bool includeTableName = false) { string result = SchemaDef.FdSwitchGUID; if (includeTableName) { result = TableOrViewName() + "." + result; } return result; }
        public string FnDeviceType(bool includeTableName = false) { string result = SchemaDef.FdDeviceType; if (includeTableName) { result = TableOrViewName() + "." + result; } return result; }
    }

    /// <summary>
    /// ExplicitColumns tells NPoco to map only properties that carry its Column attribute, so NPoco
    /// skips a new property that has none. TableName and TableOrView both read
    /// SchemaDef.TableOrViewName, so the two layers name the same source.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Both Column attributes are written fully qualified because both namespaces are imported
        /// and each declares a Column type, which would make the short name ambiguous.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        /// <summary>
        /// Unlike GUID, this property and the other Guid? properties can be null, so a row with no
        /// value in them fits. A new instance starts with them null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
        public Guid? SiteGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationGUID)]
        public Guid? OrganizationGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBuildingGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBuildingGUID)]
        public Guid? BuildingGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFloor)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdFloor)]
        public string Floor { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRoom)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdRoom)]
        public string Room { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdJack)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdJack)]
        public string Jack { get; set; }
        /// <summary>
        /// The property name differs from the column Primary_Number, so the link between them
        /// exists only through these attributes.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPrimaryNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPrimaryNumber)]
        public string PrimaryNumber { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberGUID)]
        public Guid? SubscriberGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGUID)]
        public Guid? SwitchGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDeviceType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDeviceType)]
        public byte? DeviceType { get; set; }

        /// <summary>
        /// Makes a shallow copy with MemberwiseClone and casts it back because that call returns
        /// object. Every field is a value type or an immutable string, so setting a property on the
        /// copy leaves this instance unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Declares no members; its behaviour comes from CommonQuery, with DTOBasic as the row type.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
