/*
 * Maps rows of the SP_SetCisco view onto DTOBasic for NPoco and the project's reflection layer.
 * SchemaDef keeps the view name and ten column names as constants, and both the paired Column
 * attributes and SchemaName read them, so each string is written once. SchemaName gives names bare
 * or view-qualified, and Query provides CommonQuery behaviour over DTOBasic.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SPSetCisco
{
    /// <summary>
    /// These are kept const so they can serve as attribute arguments, which must be compile-time
    /// values.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "SP_SetCisco";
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
    /// With includeTableName false, each method returns the bare column name. With true, it returns
    /// the view name, a dot and the column, so FnJack(true) yields SP_SetCisco.Jack. Results are
    /// unquoted and no state is held.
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
    /// ExplicitColumns restricts NPoco to properties carrying its Column attribute, so NPoco leaves
    /// out a property added without one. TableName and TableOrView use the same constant so both
    /// layers read one view.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// The two Column attributes are namespace-qualified because each imported namespace
        /// declares a Column type, which would make the bare name ambiguous.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        /// <summary>
        /// This is nullable, so a row may lack a site value, whereas SwitchGUID below is
        /// non-nullable.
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
        /// PrimaryNumber is bound to the column Primary_Number by these attributes, since the names
        /// differ.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPrimaryNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPrimaryNumber)]
        public string PrimaryNumber { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberGUID)]
        public Guid? SubscriberGUID { get; set; }
        /// <summary>
        /// This is non-nullable, so every instance carries a switch value and null cannot be held
        /// here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGUID)]
        public Guid SwitchGUID { get; set; }

        /// <summary>
        /// Makes a shallow copy with MemberwiseClone, cast back from object. With only value-type
        /// and string fields, later changes to the copy leave this instance as it was.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Declares nothing; all behaviour is inherited from CommonQuery typed to DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
