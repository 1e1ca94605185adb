using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.ProfileMain {
    /// <summary>
	/// A collection of static methods for querying the Profile_Main table/view
	/// </summary>
    public class Query : CommonTableQuery<DTOBasic> {

        /// <summary>
        /// Returns a new query helper for the Profile_Main table/view
        /// </summary>
        /// <returns></returns>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
            // Each call builds a new helper. None is cached, so two callers never share one
            // instance.
            InstanceTableQuery<DTOBasic, SchemaName> lRet = new InstanceTableQuery<DTOBasic, SchemaName>() ;
			return lRet ;
		}
	}
}
