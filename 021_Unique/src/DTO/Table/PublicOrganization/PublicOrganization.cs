/*
 * Maps PublicOrganization rows, each made of a GUID key and a Public_Organization_Name string.
 * SchemaDef and SchemaName expose the names, and DTOBasic holds a row. Compare.IsMatch checks both
 * columns, and Query.GetHelper returns an InstanceTableQuery for DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.PublicOrganization
{
    #region Schema Defination
    public class SchemaDef
    {
        public const string TableOrViewName = "PublicOrganization";
        public const string FdGUID = "GUID";
        public const string FdPublicOrganizationName = "Public_Organization_Name";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "PublicOrganization";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string field = "GUID";
            if (includeTableName)
            {
                field = "PublicOrganization." + field;
            }
            return field;
        }

        public string FnPublicOrganizationName(bool includeTableName = false)
        {
            string field = "Public_Organization_Name";
            if (includeTableName)
            {
                field = "PublicOrganization." + field;
            }
            return field;
        }
    }
    #endregion

    #region DTO Definition
    [Serializable]
    [TableOrView("PublicOrganization")]
    [TableName("PublicOrganization")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// The column name keeps its underscores while the property name drops them. The Column
        /// attributes are what bind the two, so the property can be renamed freely, but the
        /// attribute strings cannot change unless the table changes.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Public_Organization_Name")]
        [Unique.Lib.NPoco.Column("Public_Organization_Name")]
        public string PublicOrganizationName { get; set; }

        /// <summary>
        /// The copy shares the name string with the original, which does no harm because strings
        /// are immutable; assigning a new name to the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }

    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // String != is an ordinal, case-sensitive comparison: "North" and "north" differ, two
            // nulls match, and null differs from an empty string.
            if (first.GUID != second.GUID) return false;
            else if (first.PublicOrganizationName != second.PublicOrganizationName) return false;
            else return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion
}
