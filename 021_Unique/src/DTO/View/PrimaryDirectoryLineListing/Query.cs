/*
 * Binds CommonQuery to this namespace's DTOBasic; the class contributes only an empty constructor.
 */
namespace Unique.DTO.View.PrimaryDirectoryLineListing {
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
