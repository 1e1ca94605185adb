/*
 * Declares this view's query class by closing CommonQuery over DTOBasic. It adds nothing beyond a
 * parameterless constructor.
 */
namespace Unique.DTO.View.PrimaryBtnNumberOnConfSet {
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
