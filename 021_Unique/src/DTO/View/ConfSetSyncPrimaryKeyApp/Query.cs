using System.ComponentModel.DataAnnotations;
using Unique.Meta.DBMeta.DDBMapping;
using Unique.CAIRS.DTO;
using Unique.DataAccess.DAO;
using Unique.Utilities.Helper;
using Unique.Meta.DBMeta.Annotation;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using CommonDTO = Unique.DataAccess.DAO.CommonDTO;
using BasicQuery = Unique.DataAccess.DAO.BasicDTO.BasicQuery;

namespace Unique.DTO.View.ConfSetSyncPrimaryKeyApp
{
    ///<summary>
    /// ConfSetSyncPrimaryKeyApp_DTO_Query
    ///</summary>
		
    public class Query : CommonQuery<DTOBasic>
    {
        /// <summary>
        /// Adds no members of its own; everything this query type offers is inherited from
        /// CommonQuery&lt;DTOBasic&gt;.
        /// </summary>
        public Query()
        {
        }
    }
}
