/*
 * Defines an empty query type whose only member is a parameterless constructor; all behavior comes
 * from CommonQuery<DTOBasic>.
 */
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.ConfSetSyncPrimaryKeyApp
{
    ///<summary>
    /// ConfSetSyncPrimaryKeyApp_DTO_Query
    ///</summary>
		
    public class Query : CommonQuery<DTOBasic>
    {
        public Query()
        {
        }
    }
}
