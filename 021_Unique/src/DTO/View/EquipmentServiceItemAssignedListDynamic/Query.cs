/*
 * Specializes the shared CommonQuery for the DTOBasic type resolved here.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.EquipmentServiceItemAssignedListDynamic
{
    public class Query:CommonQuery<DTOBasic>
    {
    }
}
