// Unique.Lib.NPoco.Database: NPoco's Database, opened from a connection string and the name of an
// ADO.NET provider as the callers give them.
extern alias NPocoPackage;
using System.Configuration;
using System.Data.Common;

namespace Unique.Lib.NPoco
{
    public class Database : NPocoPackage::NPoco.Database
    {
        public Database(string connectionString, string providerName)
            : this(connectionString, providerName, DbProviderFactories.GetFactory(providerName)) { }

        /// <summary>Opened from a connection string of the configuration file by name; SQL Server when it names no provider.</summary>
        public Database(string connectionStringName)
            : this(ConfigurationManager.ConnectionStrings[connectionStringName].ConnectionString,
                   string.IsNullOrEmpty(ConfigurationManager.ConnectionStrings[connectionStringName].ProviderName)
                       ? "System.Data.SqlClient" : ConfigurationManager.ConnectionStrings[connectionStringName].ProviderName) { }

        /// <summary>Over a connection the caller has opened.</summary>
        public Database(DbConnection connection) : base(connection) { }

        private Database(string connectionString, string providerName, DbProviderFactory provider)
            : base(connectionString, NPocoPackage::NPoco.DatabaseType.Resolve(provider.GetType().Name, providerName), provider) { }

        /// <summary>On SQL Server by a connection string, writing the SQL of the given version.</summary>
        public Database(string connectionString, Unique.Lib.NPoco.DatabaseType databaseType)
            : base(connectionString, ToNPoco(databaseType), DbProviderFactories.GetFactory(SqlServerProviderName)) { }

        private const string SqlServerProviderName = "System.Data.SqlClient";

        private static NPocoPackage::NPoco.DatabaseType ToNPoco(Unique.Lib.NPoco.DatabaseType databaseType)
        {
            switch (databaseType)
            {
                case Unique.Lib.NPoco.DatabaseType.SqlServer2008:
                    return new NPocoPackage::NPoco.DatabaseTypes.SqlServer2008DatabaseType();
                default:
                    return new NPocoPackage::NPoco.DatabaseTypes.SqlServer2012DatabaseType();
            }
        }
    }

    /// <summary>The SQL Server versions a Database can write its SQL for.</summary>
    public enum DatabaseType
    {
        SqlServer2008,
        SqlServer2012
    }
}
