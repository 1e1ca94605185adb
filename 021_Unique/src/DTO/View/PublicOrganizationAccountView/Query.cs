/*
 * Connects CommonQuery to this view's DTOBasic; only the empty constructor is declared.
 */
namespace Unique.DTO.View.PublicOrganizationAccountView {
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
