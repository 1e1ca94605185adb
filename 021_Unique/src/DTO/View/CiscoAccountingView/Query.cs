/*
 * Declares this view's query type by binding CommonQuery to its DTOBasic.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.CiscoAccountingView
{
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
