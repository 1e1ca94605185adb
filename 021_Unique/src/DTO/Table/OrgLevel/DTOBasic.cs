/*
 * Maps one OrgLevel row keyed by GUID, with column names from SchemaDef applied for both the
 * reflection utilities and the NPoco layer.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;


namespace Unique.DTO.Table.OrgLevel
{
    //DTO pojo code for basic DTO
    [Serializable]
    [TableOrViewAttribute(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLevelNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdLevelNumber)]
        public Byte LevelNumber { get; set; }

        /// <summary>
        /// LevelName is a reference type and may be null. Compare treats two nulls as equal.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLevelName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdLevelName)]
        public String LevelName { get; set; }

        /// <summary>
        /// This is a shallow clone. The string is shared but immutable, so the copy stays
        /// independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
