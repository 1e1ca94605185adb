/*
 * Declares this view's query type, adding only a parameterless constructor over
 * CommonQuery<DTOBasic>.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.ConfiguredSetButtonDetails
{
    #region QUERY

    public class Query : CommonQuery<DTOBasic>
    {
        public Query()
            : base()
        {
        }

    }

    #endregion
}
