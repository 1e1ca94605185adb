/*
 * Maps rows of the RecentRecordsByUser table onto DTOBasic. Each row ties a user GUID to a title,
 * a URL, a schema key and an optional last-used time. Compare.IsMatch checks two objects field by
 * field, and Query.GetHelper supplies a query helper typed with this table's SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;
using SchemaName = Unique.DTO.Table.RecentRecordsByUser.SchemaName;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.RecentRecordsByUser
{
    #region DTO

    [global::System.Serializable()]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName("RecentRecordsByUser")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Column(SchemaDef.FdUserGUID)]
        [NPoco.Column(SchemaDef.FdUserGUID)]
        public Guid UserGUID { get; set; }

        [Column(SchemaDef.FdTitle)]
        [NPoco.Column(SchemaDef.FdTitle)]
        public String Title { get; set; }

        [Column(SchemaDef.FdUrl)]
        [NPoco.Column(SchemaDef.FdUrl)]
        public String Url { get; set; }

        [Column(SchemaDef.FdSchemaKey)]
        [NPoco.Column(SchemaDef.FdSchemaKey)]
        public String SchemaKey { get; set; }

        /// <summary>
        /// LastUsed is nullable, so a row can carry no time at all. Copy and IsMatch handle that
        /// null like any other value.
        /// </summary>
        [Column(SchemaDef.FdLastUsed)]
        [NPoco.Column(SchemaDef.FdLastUsed)]
        public DateTime? LastUsed { get; set; }

        public DTOBasic Copy()
        {
            // A shallow clone; the Guids, strings and nullable DateTime it copies are immutable or
            // value types, so the copy is independent.
            return (DTOBasic)MemberwiseClone();
        }
    }

    #endregion

    
    #region DataCompare

    public class Compare
    {
        /// <summary>
        /// Returns false at the first differing field and true only when all six agree, GUID
        /// included. Strings compare ordinally and case-sensitively. Both arguments must be
        /// non-null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.UserGUID != second.UserGUID) return false;
            if (first.Title != second.Title) return false;
            if (first.Url != second.Url) return false;
            if (first.SchemaKey != second.SchemaKey) return false;
            // Nullable DateTime equality works this way: null equals null, null never equals a
            // time, and two times match only when their ticks are equal.
            if (first.LastUsed != second.LastUsed) return false;
            return true;
        }

    }
    #endregion

    #region DAO

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Creates a new helper on each call.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion

}
