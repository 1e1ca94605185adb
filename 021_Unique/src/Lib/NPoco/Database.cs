// Unique.Lib.NPoco.Database: NPoco's Database, opened from a connection string and the name of an
// ADO.NET provider as the callers give them.
extern alias NPocoPackage;
using System;
using System.Configuration;
using System.Data.Common;
using System.Reflection;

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
        public Database(DbConnection connection) : base(connection) { UseRowVersions(); }

        private Database(string connectionString, string providerName, DbProviderFactory provider)
            : base(connectionString, NPocoPackage::NPoco.DatabaseType.Resolve(provider.GetType().Name, providerName), provider) { UseRowVersions(); }

        /// <summary>On SQL Server by a connection string, writing the SQL of the given version.</summary>
        public Database(string connectionString, Unique.Lib.NPoco.DatabaseType databaseType)
            : base(connectionString, ToNPoco(databaseType), DbProviderFactories.GetFactory(SqlServerProviderName)) { UseRowVersions(); }

        /// <summary>The models keep a rowversion column (VersionColumnType.RowVersion) as a long: SQL Server gives it as 8 bytes.</summary>
        private void UseRowVersions()
        {
            Mappers.Add(RowVersionMapper.Instance);
        }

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

    /// <summary>
    /// Reads a rowversion (timestamp) column, 8 bytes in SQL Server's order (most significant first), into a long
    /// (or ulong) member, and writes such a member back as those 8 bytes.
    /// </summary>
    internal sealed class RowVersionMapper : NPocoPackage::NPoco.DefaultMapper
    {
        public static readonly RowVersionMapper Instance = new RowVersionMapper();

        public override Func<object, object> GetFromDbConverter(MemberInfo destMemberInfo, Type sourceType)
        {
            var type = (destMemberInfo as PropertyInfo)?.PropertyType ?? (destMemberInfo as FieldInfo)?.FieldType;
            return type == null ? base.GetFromDbConverter(destMemberInfo, sourceType) : GetFromDbConverter(type, sourceType);
        }

        public override Func<object, object> GetFromDbConverter(Type destType, Type sourceType)
        {
            if (sourceType != typeof(byte[])) return base.GetFromDbConverter(destType, sourceType);
            var type = Nullable.GetUnderlyingType(destType) ?? destType;
            if (type == typeof(long)) return v => v is byte[] b && b.Length == 8 ? (object)(long)ToNumber(b) : null;
            if (type == typeof(ulong)) return v => v is byte[] b && b.Length == 8 ? (object)ToNumber(b) : null;
            return base.GetFromDbConverter(destType, sourceType);
        }

        public override Func<object, object> GetToDbConverter(Type destType, MemberInfo sourceMemberInfo)
        {
            var version = sourceMemberInfo?.GetCustomAttribute<NPocoPackage::NPoco.VersionColumnAttribute>(true);
            if (version == null || version.VersionColumnType != NPocoPackage::NPoco.VersionColumnType.RowVersion) return base.GetToDbConverter(destType, sourceMemberInfo);
            return v => v is long l ? ToBytes((ulong)l) : v is ulong u ? ToBytes(u) : v;
        }

        private static ulong ToNumber(byte[] b)
        {
            ulong n = 0;
            foreach (var x in b) n = (n << 8) | x;
            return n;
        }

        private static byte[] ToBytes(ulong n)
        {
            var b = new byte[8];
            for (int i = 7; i >= 0; i--) { b[i] = (byte)n; n >>= 8; }
            return b;
        }
    }

    /// <summary>The SQL Server versions a Database can write its SQL for.</summary>
    public enum DatabaseType
    {
        SqlServer2008,
        SqlServer2012
    }
}
