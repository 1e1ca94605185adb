/*
 * Maps one OrderTroubleWorkCenterAssoc row for both the reflection utilities and the NPoco layer,
 * taking column names from SchemaDef. Its key is composite rather than the single GUID column.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;


namespace Unique.DTO.Table.OrderTroubleWorkCenterAssoc
{
    //DTO pojo code for basic DTO
    [Serializable]
    [TableOrViewAttribute(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey("OrderGUID,WorkFlowWorkCenterAssocGUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        /// <summary>
        /// GUID carries no PrimaryKey marker, yet the class still implements GUIDField.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// Both key columns are marked here and also listed, comma-separated, in the class-level
        /// NPoco PrimaryKey, so change both lists together.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrderGUID)]
        public Guid OrderGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkFlowWorkCenterAssocGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdWorkFlowWorkCenterAssocGUID)]
        public Guid WorkFlowWorkCenterAssocGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCurrentStatus)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCurrentStatus)]
        public Byte CurrentStatus { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAssignedUserGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAssignedUserGUID)]
        public Nullable<Guid> AssignedUserGUID { get; set; }

        /// <summary>
        /// Because the flag is nullable, a row can leave it unset, and unset is distinct from
        /// false.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdIncludeInWorkFlow)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdIncludeInWorkFlow)]
        public Nullable<Boolean> IncludeInWorkFlow { get; set; }

        /// <summary>
        /// This is a shallow clone, but every property is a value type, so the copy is independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
