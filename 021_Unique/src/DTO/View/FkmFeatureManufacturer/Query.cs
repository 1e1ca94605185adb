/*
 * Binds the generic CommonQuery base to FkmFeatureManufacturer rows, adding nothing.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.FkmFeatureManufacturer
{ 
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
