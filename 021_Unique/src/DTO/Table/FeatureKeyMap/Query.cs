/*
 * Binds the FeatureKeyMap DTOBasic row type to the shared table-query base and adds a static
 * factory for a query helper typed by that row and SchemaName; it keeps no state of its own.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.Table.FeatureKeyMap
{
    public class Query : CommonTableQuery<Unique.DTO.Table.FeatureKeyMap.DTOBasic>
    {
        #region InstanceTableQuery

        /// <summary>
        /// Return instance of Query Helper
        /// </summary>
        /// <returns>instance of InstanceTableQuery</returns>
        public static InstanceTableQuery<Unique.DTO.Table.FeatureKeyMap.DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<Unique.DTO.Table.FeatureKeyMap.DTOBasic, SchemaName>();
        }

        #endregion   // InstanceTableQuery
    }
}
