/*
 * Query adds nothing beyond CommonQuery<DTOBasic>; its constructor is empty.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.ConfSetSyncOtherLines
{
    public class Query : CommonQuery<DTOBasic>
    {
        public Query()
        {

        }
    }
}
