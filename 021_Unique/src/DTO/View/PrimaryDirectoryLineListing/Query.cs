namespace Unique.DTO.View.PrimaryDirectoryLineListing {
    using Unique.CoreBase.CriteriaCore;
    using Unique.CoreBase.CriteriaCore.Operator;
    using Unique.CoreBase.Root;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.CoreBase.Root.DAOCore;
    using Unique.Utilities.DBUtility;
    using Unique.Utilities.DTO.Utility;
    using Unique.CoreBase.DTO;
    using Unique.DTO.Finder;
    using Unique.Utilities.DTO.Reflection;
    using HR.Core;
    using Unique.Lib.NPoco;
    using Unique.CoreBase.Root.XMLMetaUtility;

    /// <summary>
    /// Behaviour comes entirely from CommonQuery; the type argument ties it to the
    /// PrimaryDirectoryLineListing row type.
    /// </summary>
    public class Query : CommonQuery<DTOBasic> {
        #region constructor 和 destructor
        public Query() {}
        #endregion
    }
}
