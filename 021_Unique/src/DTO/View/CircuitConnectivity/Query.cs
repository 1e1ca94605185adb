using System.Data.SqlClient;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.DTO.View.CircuitConnectivity;

namespace Unique.DTO.View.CircuitConnectivity
{
    /// <summary>
    /// Common query component for all searching of view CircuitConnectivity
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
        #region Constructor + Initializations

        /// <summary>
        /// All search behaviour is inherited from CommonQuery, parameterised with DTOBasic, the
        /// CircuitConnectivity row type.
        /// </summary>
        public Query() : base()
        {
        }

        #endregion Constructor + Initializations
    }
}
