// Stands in for Microsoft.Practices.EnterpriseLibrary.Data.DatabaseFactory: creates the Database named by a
// connectionStrings entry of the application's configuration.
using System;
using System.Configuration;
using System.Data.Common;
using Microsoft.Practices.EnterpriseLibrary.Data.Sql;

namespace Microsoft.Practices.EnterpriseLibrary.Data
{
    public static class DatabaseFactory
    {
        private const string SqlClientProviderName = "System.Data.SqlClient";

        /// <summary>The entry's providerName chooses the Database; none means SQL Server.</summary>
        public static Database CreateDatabase(string name)
        {
            if (string.IsNullOrEmpty(name)) throw new ArgumentException("The database name is empty.", "name");
            ConnectionStringSettings settings = ConfigurationManager.ConnectionStrings[name];
            if (settings == null)
                throw new ConfigurationErrorsException("The connection string '" + name + "' was not found in the configuration.");
            string provider = settings.ProviderName;
            if (string.IsNullOrEmpty(provider) || string.Equals(provider, SqlClientProviderName, StringComparison.OrdinalIgnoreCase))
                return new SqlDatabase(settings.ConnectionString);
            return new GenericDatabase(settings.ConnectionString, DbProviderFactories.GetFactory(provider));
        }
    }
}
