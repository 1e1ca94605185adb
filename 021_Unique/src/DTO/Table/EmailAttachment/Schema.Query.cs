/*
 * Gives callers of the attachment table a query helper typed to its DTOBasic row and SchemaName
 * class.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;

namespace Unique.DTO.Table.EmailAttachment
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new helper object on each call, typed with DTOBasic and SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
