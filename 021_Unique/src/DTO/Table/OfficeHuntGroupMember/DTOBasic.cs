/*
 * Maps one OfficeHuntGroupMember row to an object keyed by GUID. OfficeHuntGroupGUID links the
 * member to its group, and Position holds an integer. Each property carries column attributes from
 * both attribute namespaces, built from the same SchemaDef constant. Copy makes a shallow clone.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.OfficeHuntGroupMember
{
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOfficeHuntGroupGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOfficeHuntGroupGUID)]
        public Guid OfficeHuntGroupGUID { get; set; }

        /// <summary>
        /// Number is typed as Guid, not string, and so is ForwardNumber below; Compare tests both
        /// by Guid equality.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdNumber)]
        public Guid Number { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdForwardNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdForwardNumber)]
        public Guid ForwardNumber { get; set; }

        /// <summary>
        /// A non-nullable int, so an unset Position is 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPosition)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPosition)]
        public int Position { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
