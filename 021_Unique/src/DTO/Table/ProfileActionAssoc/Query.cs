using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.ProfileActionAssoc {
    /// <summary>
	/// A collection of static methods for querying the ProfileActionAssoc table/view
	/// </summary>
    public class Query : CommonTableQuery<DTOBasic> {

        /// <summary>
        /// Returns a new query helper for the ProfileActionAssoc table/view
        /// </summary>
        /// <returns></returns>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
            // Each call builds a fresh helper. None is cached or shared between callers, so no
            // state carries over from one call to the next.
            InstanceTableQuery<DTOBasic, SchemaName> lRet = new InstanceTableQuery<DTOBasic, SchemaName>() ;
			return lRet ;
		}
	}
}
