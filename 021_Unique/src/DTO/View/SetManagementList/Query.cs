using Unique.CoreBase.Root.DAOCore.DAODataCommand;
//===================================================================
namespace Unique.DTO.View.SetManagementList
{
    /// <summary>
    /// Declares no members. All querying behaviour comes from CommonQuery, typed to DTOBasic rows.
    /// </summary>
    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    } // End of class Query
} // End of namespace Unique.DTO.View.SetManagementList
