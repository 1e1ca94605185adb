/*
 * Maps rows of ProfileOrgAssoc, each of which links a profile GUID to an organization GUID under
 * its own GUID key. SchemaDef and SchemaName give the same table and column names, as constants
 * and as methods with an optional table prefix. DTOBasic is the row object, bound to its columns
 * by two parallel sets of attributes. Compare tests whether two rows are equal in every column,
 * and Query.GetHelper hands out an InstanceTableQuery typed by DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.ProfileOrgAssoc
{
    #region Schema Defination
    public class SchemaDef
    {
        public const string TableOrViewName = "ProfileOrgAssoc";
        public const string FdGUID = "GUID";
        public const string FdProfileGUID = "ProfileGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ProfileOrgAssoc";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string field = "GUID";
            if (includeTableName)
            {
                field = "ProfileOrgAssoc." + field;
            }
            return field;
        }

        public string FnProfileGUID(bool includeTableName = false)
        {
            string field = "ProfileGUID";
            if (includeTableName)
            {
                field = "ProfileOrgAssoc." + field;
            }
            return field;
        }

        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string field = "OrganizationGUID";
            if (includeTableName)
            {
                field = "ProfileOrgAssoc." + field;
            }
            return field;
        }
    }
    #endregion

    #region DTO Definition
    /// <summary>
    /// Each property carries a Reflection Column attribute and an NPoco Column attribute with the
    /// same name. Under ExplicitColumns, a property without the NPoco one is left out of that
    /// mapping, so a new column needs both attributes.
    /// </summary>
    [Serializable]
    [TableOrView("ProfileOrgAssoc")]
    [TableName("ProfileOrgAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ProfileGUID")]
        [Unique.Lib.NPoco.Column("ProfileGUID")]
        public Guid ProfileGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public Guid OrganizationGUID { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy, but all three properties are Guid values, so the
        /// copy shares nothing with the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }

    public class Compare
    {
        /// <summary>
        /// Both arguments are dereferenced without a check, so a null for either one throws
        /// NullReferenceException. The first field that differs ends the test with false.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            else if (first.ProfileGUID != second.ProfileGUID) return false;
            else if (first.OrganizationGUID != second.OrganizationGUID) return false;
            else return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new InstanceTableQuery on every call; nothing here caches it.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion
}
