/*
 * Specialises the generic CommonQuery for connectivity view DTOBasic rows.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.DTO;



namespace Unique.DTO.View.AS5300ConnectivityView
{
    public class Query : CommonQuery<DTOBasic>
    {

    }
}
