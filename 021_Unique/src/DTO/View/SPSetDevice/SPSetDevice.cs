/*
 * Maps rows of the SP_SetDevice view onto DTOBasic for NPoco and the project's reflection layer.
 * SchemaDef stores the view name and its ten column names as constants, which the paired Column
 * attributes and SchemaName share, so each name is spelled once. SchemaName hands names out bare
 * or view-qualified, and Query gives CommonQuery behaviour over DTOBasic.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SPSetDevice
{
    /// <summary>
    /// These are const because they feed attribute arguments, which must be compile-time constants.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "SP_SetDevice";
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
    }

    /// <summary>
    /// Each method returns the column name, or, when includeTableName is true, the view name, a dot
    /// and the column. For example, FnFloor(true) returns SP_SetDevice.Floor. No quoting is applied
    /// and nothing is stored.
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
    }

    /// <summary>
    /// Under ExplicitColumns, NPoco maps only properties that carry its Column attribute, so a new
    /// property without one is ignored by NPoco. TableName and TableOrView use one constant so both
    /// layers target the same view.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Both Column attributes are fully qualified because each imported namespace declares a
        /// Column type and the short name would be ambiguous.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        /// <summary>
        /// This is non-nullable, so every instance holds a site value. SwitchGUID below is nullable
        /// and may be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
        public Guid SiteGUID { get; set; }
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
        /// PrimaryNumber reaches the column Primary_Number only through these attributes, as the
        /// names differ.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPrimaryNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPrimaryNumber)]
        public string PrimaryNumber { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberGUID)]
        public Guid? SubscriberGUID { get; set; }
        /// <summary>
        /// This is nullable, so a row without a switch value can be represented; a new instance
        /// starts with it null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGUID)]
        public Guid? SwitchGUID { get; set; }

        /// <summary>
        /// Makes a shallow copy with MemberwiseClone, cast back from object. Since every field is a
        /// value type or immutable string, setting a property on the copy does not affect this
        /// instance.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Adds no members; its behaviour comes from CommonQuery with DTOBasic as the row type.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
