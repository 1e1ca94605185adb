/*
 * Pairs DTOBasic with SchemaName to give callers a query helper for this table. GetHelper builds a
 * new helper on every call rather than sharing one.
 */
using Unique.Lib.NPoco;
using Unique.Meta;
using System.Data.SqlClient;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.Table.BilledAssignmentCallsByExtension {
    public class Query : CommonTableQuery<DTOBasic> {

        #region methods

        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
        #endregion
    }

    #region TableQuery   
    #endregion

    #region TableQueryInstance
    #endregion

}
