/*
 * Maps one OrgTCOAssoc row holding an OrgGUID and a TCOGUID, keyed by its own GUID rather than by
 * that pair.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;


namespace Unique.DTO.Table.OrgTCOAssoc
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

        /// <summary>
        /// OrgGUID and TCOGUID are not part of the key, and this class expresses no uniqueness for
        /// the pair.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrgGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrgGUID)]
        public Guid OrgGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTCOGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdTCOGUID)]
        public Guid TCOGUID { get; set; }

        /// <summary>
        /// This is a shallow clone of three Guid values, so the copy is fully independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
