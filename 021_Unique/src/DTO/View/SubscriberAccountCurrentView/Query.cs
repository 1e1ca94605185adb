
/*
 * Binds the shared CommonQuery helper to this view's DTOBasic row type.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.SubscriberAccountCurrentView
{
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
