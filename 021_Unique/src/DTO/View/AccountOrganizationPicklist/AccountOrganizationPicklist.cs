/*
 * Maps the AccountOrganizationPicklist view, whose rows pair a GUID and account number with an
 * organization name and path, in three matching forms: SchemaDef constants, SchemaName methods and
 * the DTOBasic row type. The constants and methods give the same strings, the methods adding the
 * optional view prefix, and DTOBasic binds those strings to properties; Query fixes CommonQuery to
 * that row type.
 */
namespace Unique.DTO.View.AccountOrganizationPicklist
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    public class SchemaDef
    {
        public const string TableOrViewName = "AccountOrganizationPicklist";
        public const string FdGUID = "GUID";
        public const string FdAccountNumber = "Account_Number";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdOrganizationPath = "Organization_Path";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "AccountOrganizationPicklist";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
                name = "AccountOrganizationPicklist." + name;
            return name;
        }

        public string FnAccountNumber(bool includeTableName = false)
        {
            string name = "Account_Number";
            if (includeTableName)
                name = "AccountOrganizationPicklist." + name;
            return name;
        }

        public string FnOrganizationName(bool includeTableName = false)
        {
            string name = "Organization_Name";
            if (includeTableName)
                name = "AccountOrganizationPicklist." + name;
            return name;
        }

        /// <summary>
        /// FnOrganizationPath(true) returns "AccountOrganizationPicklist.Organization_Path"; column
        /// names keep their underscores while property names drop them, so lookups by property name
        /// and by column name are not interchangeable.
        /// </summary>
        public string FnOrganizationPath(bool includeTableName = false)
        {
            string name = "Organization_Path";
            if (includeTableName)
                name = "AccountOrganizationPicklist." + name;
            return name;
        }
    }

    [Serializable]
    [TableOrView("AccountOrganizationPicklist")]
    [TableName("AccountOrganizationPicklist"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// All three text properties are strings, so each is null on a new instance until set; code
        /// building a picklist entry has to handle that.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
        public string AccountNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
        [Unique.Lib.NPoco.Column("Organization_Name")]
        public string OrganizationName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Organization_Path")]
        [Unique.Lib.NPoco.Column("Organization_Path")]
        public string OrganizationPath { get; set; }

        /// <summary>
        /// Shallow clone; the three strings are shared, which is harmless because strings are
        /// immutable.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) this.MemberwiseClone();
        }
    }

    public class Query : CommonQuery<DTOBasic>
    {
    }
}
