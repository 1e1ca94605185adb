/*
 * Binds DTOBasic to the generic CommonQuery base through an empty subclass.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.ConfiguredSetDevice
{
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
