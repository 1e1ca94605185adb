using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.ExceptionCore;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;


namespace Unique.DTO.Table.OrgTCOAssoc
{
    //DTO pojo code for basic DTO
    [Serializable]
    [TableOrViewAttribute(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        /// <summary>
        /// Only GUID is the key, so this mapping allows the same OrgGUID and TCOGUID pair to appear
        /// in more than one row.
        /// </summary>
        [PrimaryKeyAttribute]
        [ColumnAttribute(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [ColumnAttribute(SchemaDef.FdOrgGUID)]
        [Column(SchemaDef.FdOrgGUID)]
        public Guid OrgGUID { get; set; }

        [ColumnAttribute(SchemaDef.FdTCOGUID)]
        [Column(SchemaDef.FdTCOGUID)]
        public Guid TCOGUID { get; set; }

        /// <summary>
        /// Shallow copy; all three properties are Guid values.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
