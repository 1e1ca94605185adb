/*
 * Declares an empty query class whose behaviour all comes from CommonQuery over DTOBasic.
 */
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ConfSetSyncNonLines
{
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
