/*
 * Query type for equipment-service association rows; GetHelper creates a new InstanceTableQuery
 * pairing DTOBasic with SchemaName.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BillingAccountEquipmentServiceReimbursableAssociation
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() { return new InstanceTableQuery<DTOBasic, SchemaName>(); }
    }

}
