/*
 * Supplies the query class for WorkOrderAssetReservation, built on CommonTableQuery over this
 * namespace's DTOBasic.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.WorkOrderAssetReservation
{
    /// <summary>
    /// 查詢相關
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// 取得查詢助手
        /// </summary>
        /// <returns>查詢助手</returns>
        public static InstanceTableQuery<DTOBasic ,SchemaName> GetHelper()
        {
            // Creates a new helper on every call, pairing DTOBasic with SchemaName for column
            // names.
            return new InstanceTableQuery<DTOBasic ,SchemaName >();
        }
    }
}
