using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.VendorMediaImportTemplateList
{

    /// <summary>
    /// Binds CommonQuery to the VendorMediaImportTemplateList row type and adds no members.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {

    }

}
