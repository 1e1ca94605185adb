/*
 * Binds the shared CommonQuery base to this view's DTOBasic row type.
 */
using Unique.CoreBase.DTO;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;




namespace Unique.DTO.View.EquipmentServiceItemLastBilledList
{
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
