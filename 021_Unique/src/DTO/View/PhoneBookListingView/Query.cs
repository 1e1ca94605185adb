/*
 * Gives PhoneBookListingView the shared CommonQuery behavior, typed to DTOBasic rows.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PhoneBookListingView
{
    public class Query : CommonQuery<DTOBasic>
    {
        public Query() { }
    }
}
