/*
 * Gives the standard-set device association a table query class, and a GetHelper that creates a
 * new InstanceTableQuery over DTOBasic and SchemaName each call.
 */
using System.Data.SqlClient;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.Table.BilledAssignmentStandardSetDeviceAssoc {
    public class Query : CommonTableQuery<DTOBasic> {

        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}
