/*
 * Gives derived query classes a general DAO manager, created from DAOFactory when each instance is
 * built.
 */
using Unique.CoreBase.Root.DAOCore;

namespace Unique.Meta.RecordSystem
{
    #region Using Directives
    #endregion

    public class QueryBase
    {
        protected IDAOManager _DaoManager { get; set; }

        public QueryBase()
        {
            _DaoManager = DAOFactory.CreateGeneralDAOManager(null);
        }


    }
}
