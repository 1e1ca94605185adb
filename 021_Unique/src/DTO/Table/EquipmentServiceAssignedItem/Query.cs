/*
 * Gives the equipment-service assigned-item table a query class, and a GetHelper that returns a
 * new InstanceTableQuery over DTOBasic and SchemaName per call.
 */
using System.Data.SqlClient;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.Table.EquipmentServiceAssignedItem {
    public class Query : CommonTableQuery<DTOBasic> {

        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}
