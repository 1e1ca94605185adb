/*
 * Gives the FeatureKeyMapDataSync row type its table-query class by closing CommonTableQuery over
 * that DTOBasic.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.Table.FeatureKeyMapDataSync
{
    public class Query : CommonTableQuery<Unique.DTO.Table.FeatureKeyMapDataSync.DTOBasic>
    {
        #region InstanceTableQuery

        /// <summary>
        /// Return instance of Query Helper
        /// </summary>
        /// <returns>instance of InstanceTableQuery</returns>
        public static InstanceTableQuery<Unique.DTO.Table.FeatureKeyMapDataSync.DTOBasic, SchemaName> GetHelper()
        {
            // Each call builds a new InstanceTableQuery typed by DTOBasic and SchemaName, so no
            // two callers share a helper instance.
            return new InstanceTableQuery<Unique.DTO.Table.FeatureKeyMapDataSync.DTOBasic, SchemaName>();
        }

        #endregion   // InstanceTableQuery
    }
}
