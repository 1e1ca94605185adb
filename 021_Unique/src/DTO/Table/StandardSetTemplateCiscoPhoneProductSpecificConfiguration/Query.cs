using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.StandardSetTemplateCiscoPhoneProductSpecificConfiguration
{
    /// <summary>
    /// Query for StandardSetTemplateCiscoPhoneProductSpecificConfiguration
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// You could also use the get QueryHelper
        /// Then you have more options to deal with the schema in a dataReader
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Each call returns a new helper instance typed by DTOBasic and SchemaName, so callers
            // never share one.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }//Class
}
