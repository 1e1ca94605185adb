using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.ExceptionCore;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;


namespace Unique.DTO.Table.OrderTroubleWorkCenterAssoc
{
    //DTO pojo code for basic DTO
    [Serializable]
    [TableOrViewAttribute(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey("OrderGUID,WorkFlowWorkCenterAssocGUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        /// <summary>
        /// GUID is mapped but is not part of the key. Rows are identified by OrderGUID plus
        /// WorkFlowWorkCenterAssocGUID, so each order has at most one row for each of those values.
        /// </summary>
        [ColumnAttribute(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [PrimaryKeyAttribute]
        [ColumnAttribute(SchemaDef.FdOrderGUID)]
        [Column(SchemaDef.FdOrderGUID)]
        public Guid OrderGUID { get; set; }

        [PrimaryKeyAttribute]
        [ColumnAttribute(SchemaDef.FdWorkFlowWorkCenterAssocGUID)]
        [Column(SchemaDef.FdWorkFlowWorkCenterAssocGUID)]
        public Guid WorkFlowWorkCenterAssocGUID { get; set; }

        /// <summary>
        /// Byte limits the status to 0–255.
        /// </summary>
        [ColumnAttribute(SchemaDef.FdCurrentStatus)]
        [Column(SchemaDef.FdCurrentStatus)]
        public Byte CurrentStatus { get; set; }

        /// <summary>
        /// Nullable, so a row may have no assigned user.
        /// </summary>
        [ColumnAttribute(SchemaDef.FdAssignedUserGUID)]
        [Column(SchemaDef.FdAssignedUserGUID)]
        public Nullable<Guid> AssignedUserGUID { get; set; }

        [ColumnAttribute(SchemaDef.FdIncludeInWorkFlow)]
        [Column(SchemaDef.FdIncludeInWorkFlow)]
        public Nullable<Boolean> IncludeInWorkFlow { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
