using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.ExceptionCore;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;


namespace Unique.DTO.Table.OrgLevel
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
        /// GUID is the key, so nothing in this mapping keeps LevelNumber unique.
        /// </summary>
        [PrimaryKeyAttribute]
        [ColumnAttribute(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// Byte limits the level to 0–255.
        /// </summary>
        [ColumnAttribute(SchemaDef.FdLevelNumber)]
        [Column(SchemaDef.FdLevelNumber)]
        public Byte LevelNumber { get; set; }

        [ColumnAttribute(SchemaDef.FdLevelName)]
        [Column(SchemaDef.FdLevelName)]
        public String LevelName { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
