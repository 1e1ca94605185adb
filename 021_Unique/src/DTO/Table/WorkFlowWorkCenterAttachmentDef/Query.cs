/*
 * Supplies the query class for WorkFlowWorkCenterAttachmentDef, built on CommonTableQuery over
 * this namespace's DTOBasic.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.WorkFlowWorkCenterAttachmentDef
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
            // Returns a fresh helper per call, pairing DTOBasic with SchemaName so column names
            // come from that class.
            return new InstanceTableQuery<DTOBasic ,SchemaName >();
        }
    }
}
