/*
 * Binds CommonQuery to the VendorMediaImportList row type and adds no members.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.VendorMediaImportList
{

    public class Query : CommonQuery<DTOBasic>
    {

    }

}
