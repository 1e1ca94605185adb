/*
 * Binds the generic CommonQuery base to FundedProgramCallTotal rows, adding nothing.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.FundedProgramCallTotal
{ 
    public class Query : CommonQuery<DTOBasic>
    {

    }
}
