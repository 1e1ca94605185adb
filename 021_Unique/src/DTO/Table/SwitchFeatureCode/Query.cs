/*
 * Gives SwitchFeatureCode queries a base class and a helper factory.
 */
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchFeatureCode {
    public class Query : CommonTableQuery<DTOBasic> {
        /// <summary>
        /// Builds a fresh helper on each call, typed by DTOBasic and SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
