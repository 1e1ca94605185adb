/*
 * Query type over DTOBasic for EquipmentServiceItemAssignedList, adding no members of its own.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.View.EquipmentServiceItemAssignedList
{
    public class Query : CommonQuery<DTOBasic> { }
}
