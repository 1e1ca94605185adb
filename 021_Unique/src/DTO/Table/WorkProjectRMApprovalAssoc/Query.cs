using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
namespace Unique.DTO.Table.WorkProjectRMApprovalAssoc
{
    /// <summary>
    /// A constuctor for query using the DTOBasic
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Return a function helper container to work with SchemaName function to get the correct column without entering the hardcore string
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() { return new InstanceTableQuery<DTOBasic, SchemaName>();}
    }
}
