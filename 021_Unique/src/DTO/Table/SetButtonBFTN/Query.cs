/*
 * Binds SetButtonBFTN's DTOBasic to the generic table-query types. GetHelper returns a new helper,
 * paired with SchemaName, on each call.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SetButtonBFTN {
    public class Query : CommonTableQuery<DTOBasic> {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }           
    }   
}
