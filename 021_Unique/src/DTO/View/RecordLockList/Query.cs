/*
 * Closes CommonQuery over this namespace's DTOBasic; the class itself declares only a
 * parameterless constructor.
 */
namespace Unique.DTO.View.RecordLockList {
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
