/*
 * Exposes the table query for this namespace's DTOBasic record; GetHelper returns a new
 * InstanceTableQuery pairing DTOBasic with SchemaName on each call.
 */
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.PhoneBookSection
{
    #region [ Query ]
    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        #region [ Get Helper ]
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
        #endregion
    }
    #endregion
}
