/*
 * Maps rows of the SP_SetAS5300 view onto DTOBasic for both NPoco and the project's reflection
 * layer. SchemaDef holds the view name and its ten column names as constants. The paired Column
 * attributes on DTOBasic and the SchemaName methods all read those constants, so a rename happens
 * in one place. Query attaches CommonQuery behaviour to DTOBasic.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SPSetAS5300
{
    /// <summary>
    /// These must stay const because they are used as attribute arguments, which C# requires to be
    /// compile-time constants.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "SP_SetAS5300";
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
    /// Each method returns a column name as is, or prefixes it with the view name and a dot when
    /// includeTableName is true. For example, FnSwitchGUID(true) gives SP_SetAS5300.SwitchGUID.
    /// Nothing is quoted or cached.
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
    /// With ExplicitColumns, NPoco ignores any property that lacks its Column attribute. TableName
    /// and TableOrView take the same constant, so both layers agree on the view.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Column is written with its namespace because both imported namespaces declare a Column
        /// type and the short name would be ambiguous.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        /// <summary>
        /// SiteGUID is nullable here, while SwitchGUID below is not, so only the latter is
        /// guaranteed to hold a value.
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
        /// PrimaryNumber reads the column Primary_Number, and that link exists only through these
        /// attributes.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPrimaryNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPrimaryNumber)]
        public string PrimaryNumber { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberGUID)]
        public Guid? SubscriberGUID { get; set; }
        /// <summary>
        /// This is non-nullable, so every instance holds a switch value and null cannot be stored
        /// here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGUID)]
        public Guid SwitchGUID { get; set; }

        /// <summary>
        /// Makes a shallow copy with MemberwiseClone and casts it back from object. Because the
        /// fields are value types or immutable strings, setting a property on the copy does not
        /// change this instance.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Adds nothing; it exposes CommonQuery with DTOBasic as its row type.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
