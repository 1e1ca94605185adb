// Stands in for Microsoft.Practices.EnterpriseLibrary.Data.Sql.SqlDatabase: a Database over System.Data.SqlClient.
using System.Data.SqlClient;

namespace Microsoft.Practices.EnterpriseLibrary.Data.Sql
{
    public class SqlDatabase : Database
    {
        public SqlDatabase(string connectionString)
            : base(connectionString, SqlClientFactory.Instance)
        {
        }

        /// <summary>SQL Server parameter names carry a leading '@'.</summary>
        public override string BuildParameterName(string name)
        {
            if (string.IsNullOrEmpty(name) || name[0] == '@') return name;
            return "@" + name;
        }
    }
}
