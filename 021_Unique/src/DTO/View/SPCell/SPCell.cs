/*
 * Maps rows of the SP_Cell view onto DTOBasic for NPoco and the project's reflection layer.
 * SchemaDef names the view and its five columns, SchemaName returns those names with an optional
 * view prefix, and Query supplies CommonQuery behaviour for this row type.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SPCell
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SP_Cell";
        public const string FdGUID = "GUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdSubscriberGUID = "SubscriberGUID";
    }

    /// <summary>
    /// When includeTableName is true, each method prefixes the view name and a dot, so
    /// FnDirectoryNumber(true) returns SP_Cell.Directory_Number. Otherwise it returns the bare
    /// column name.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return SchemaDef.TableOrViewName; }
        public string FnGUID(bool includeTableName = false) { string result = SchemaDef.FdGUID; if (includeTableName) { result = TableOrViewName() + "." + result; } return result; }
        public string FnSiteGUID(bool includeTableName = false) { string result = SchemaDef.FdSiteGUID; if (includeTableName) { result = TableOrViewName() + "." + result; } return result; }
        public string FnOrganizationGUID(bool includeTableName = false) { string result = SchemaDef.FdOrganizationGUID; if (includeTableName) { result = TableOrViewName() + "." + result; } return result; }
        public string FnDirectoryNumber(bool includeTableName = false) { string result = SchemaDef.FdDirectoryNumber; if (includeTableName) { result = TableOrViewName() + "." + result; } return result; }
        public string FnSubscriberGUID(bool includeTableName = false) { string result = SchemaDef.FdSubscriberGUID; if (includeTableName) { result = TableOrViewName() + "." + result; } return result; }
    }

    /// <summary>
    /// Because of ExplicitColumns, NPoco maps only properties that carry its Column attribute. Each
    /// property's two Column attributes are fully qualified because both imported namespaces
    /// declare that type.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        /// <summary>
        /// This is non-nullable, unlike OrganizationGUID and SubscriberGUID, so every instance
        /// holds a site value and null cannot be stored here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
        public Guid SiteGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationGUID)]
        public Guid? OrganizationGUID { get; set; }
        /// <summary>
        /// The property DirectoryNumber maps to the column Directory_Number through these
        /// attributes, not by matching names.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDirectoryNumber)]
        public string DirectoryNumber { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberGUID)]
        public Guid? SubscriberGUID { get; set; }

        /// <summary>
        /// MemberwiseClone gives a shallow copy. Since the fields are only value types and strings,
        /// edits to the copy do not reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Query : CommonQuery<DTOBasic>
    {
    }
}
