/*
 * Declares this view's query class as CommonQuery over DTOBasic in this namespace, with only an
 * empty constructor.
 */
namespace Unique.DTO.View.RelatedOrdersAndTroubles {
    using Unique.CoreBase.Root;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.CoreBase.Root.DAOCore;
    using Unique.CoreBase.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.Lib.NPoco;

    public class Query : CommonQuery<DTOBasic> {
        #region constructor 和 destructor
        public Query() {}
        #endregion
    }
}
