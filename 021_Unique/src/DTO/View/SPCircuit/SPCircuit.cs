/*
 * Maps rows of the SP_Circuit view onto DTOBasic for NPoco and the project's reflection layer.
 * SchemaDef names the view and its ten columns as constants, and both the Column attributes and
 * SchemaName read them, so each name lives in one place. SchemaName returns those names bare or
 * prefixed with the view, and Query gives CommonQuery behaviour over DTOBasic.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SPCircuit
{
    /// <summary>
    /// These are constants rather than properties because attribute arguments must be known at
    /// compile time.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "SP_Circuit";
        public const string FdGUID = "GUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
        public const string FdJack = "Jack";
        public const string FdCircuitName = "Circuit_Name";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
    }

    /// <summary>
    /// Each method returns the column name, or, with includeTableName true, the view name, a dot
    /// and the column. For example, FnCircuitName(true) gives SP_Circuit.Circuit_Name. Names come
    /// back unquoted, and the methods keep no state.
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
        public string FnCircuitName(bool includeTableName = false) { string result = SchemaDef.FdCircuitName; if (includeTableName) { result = TableOrViewName() + "." + result; } return result; }
        public string FnBillingAccountGUID(bool includeTableName = false) { string result = SchemaDef.FdBillingAccountGUID; if (includeTableName) { result = TableOrViewName() + "." + result; } return result; }
        public string FnSubscriberGUID(bool includeTableName = false) { string result = SchemaDef.FdSubscriberGUID; if (includeTableName) { result = TableOrViewName() + "." + result; } return result; }
    }

    /// <summary>
    /// ExplicitColumns limits NPoco to properties marked with its Column attribute, so NPoco does
    /// not read or write a property added without one. TableName and TableOrView share one
    /// constant, so both layers point at the same view.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Both Column attributes are fully qualified because each imported namespace declares a
        /// Column type, which would make the short name ambiguous.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        /// <summary>
        /// This is non-nullable, so every instance holds a site value. OrganizationGUID,
        /// BuildingGUID, BillingAccountGUID and SubscriberGUID are nullable and may be null.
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
        /// CircuitName maps to the column Circuit_Name only through these attributes, since the
        /// names differ.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitName)]
        public string CircuitName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingAccountGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBillingAccountGUID)]
        public Guid? BillingAccountGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberGUID)]
        public Guid? SubscriberGUID { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy, which is cast back from object. All fields are
        /// value types or immutable strings, so changing the copy leaves the original as it was.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Has no members of its own; all behaviour is inherited from CommonQuery bound to DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
