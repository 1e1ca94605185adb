/*
 * Binds CommonQuery to this view's DTOBasic row type and adds nothing else.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.GlobalSearchOrganization
{
    public class Query : CommonQuery<DTOBasic>
    {
        #region Query
        public Query()
        {

        }
        #endregion // Query
    }
}
