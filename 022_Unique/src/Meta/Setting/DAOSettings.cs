/*
 * Holds process-wide database settings as static properties that read app settings on first use
 * and cache the result. Each setter replaces the cached value, which then takes priority over
 * configuration. For LockTimeout and SQLConnectionSettingKey, setting null (or empty, for the key)
 * makes the next read go back to configuration. The remaining helpers decide which named
 * connection string to use.
 */
using System;
using System.Data.SqlClient;
using System.Configuration;
using System.Linq;
using Unique.Utilities;

namespace Unique.Meta.Setting
{
    public class DAOSettings
    {
        public static string OverrideConnectionString { get; set; }

        private static Nullable<int> m_commandTimeout;
        private const int mc_defaultCommandTimeout = 300;

        public static int CommandTimeout
        {
            get
            {
                // A missing setting gives 300. A non-numeric or out-of-range value makes int.Parse
                // throw, which is caught here and also gives 300.
                if (!m_commandTimeout.HasValue)
                {
                    try
                    {
                        string timeout = ConfigurationManager.AppSettings["SQLCommandTimeout"];
                        if (string.IsNullOrEmpty(timeout))
                        {
                            m_commandTimeout = mc_defaultCommandTimeout;
                        }
                        else
                        {
                            m_commandTimeout = int.Parse(timeout);
                        }
                    }
                    catch (Exception)
                    {
                        m_commandTimeout = mc_defaultCommandTimeout;
                    }
                }

                return m_commandTimeout.Value;
            }
            set { m_commandTimeout = value; }
        }

        private static Nullable<int> m_extendedTimeout;
        private const int mc_defaultCommandTimeoutExtended = 20000;

        public static int CommandTimeoutExtended
        {
            get
            {
                // Same scheme as CommandTimeout, with its own setting name and a default of 20000.
                if (!m_extendedTimeout.HasValue)
                {
                    try
                    {
                        string timeout = ConfigurationManager.AppSettings["SQLExtendedTimeout"];
                        if (string.IsNullOrEmpty(timeout))
                        {
                            m_extendedTimeout = mc_defaultCommandTimeoutExtended;
                        }
                        else
                        {
                            m_extendedTimeout = int.Parse(timeout);
                        }
                    }
                    catch (Exception)
                    {
                        m_extendedTimeout = mc_defaultCommandTimeoutExtended;
                    }
                }

                return m_extendedTimeout.Value;
            }
            set { m_extendedTimeout = value; }
        }

        private static Nullable<int> m_lockTimeout;
        private const int mc_lockTimeoutDefault = -1;

        public static Nullable<int> LockTimeout
        {
            get
            {
                if (!m_lockTimeout.HasValue)
                {
                    try
                    {
                        // A missing or unreadable setting yields -1, which is cached and then
                        // reported as null by the check below.
                        m_lockTimeout = ConvHelper.TryInteger(
                            ConfigurationManager.AppSettings["SQLLockTimeout"], 
                            mc_lockTimeoutDefault);
                    }
                    catch (Exception)
                    {
                        // This null is not cached, so the next read tries configuration again.
                        return null;
                    }
                }

                // Setting the property to -1 also reads back as null.
                if (m_lockTimeout.Value == mc_lockTimeoutDefault) return null;

                return m_lockTimeout.Value;
            }
            set { m_lockTimeout = value; }
        }


        private const string DefaultConnectionSettingName = "LocalSqlServer";

        private static string m_SQLConnectionSettingKey;

        public static string SQLConnectionSettingKey
        {
            get
            {
                if (string.IsNullOrEmpty(m_SQLConnectionSettingKey))
                {
                    // A missing or empty alternate key falls back to the LocalSqlServer connection
                    // name; the chosen name is cached until set again.
                    string settingName = System.Configuration.ConfigurationManager.AppSettings["CairsAlternateConnectionKey"];
                    if (string.IsNullOrEmpty(settingName))
                    {
                        settingName = DefaultConnectionSettingName;
                    }
                    m_SQLConnectionSettingKey = settingName;
                }

                return m_SQLConnectionSettingKey;
            }
            set
            {
                m_SQLConnectionSettingKey = value;
            }
        }

        private static Nullable<bool> m_PreventDBConnection;

        /// <summary>
        /// if true, sql server is not allowed. Exception error is generated when attempting to check the logon or to use the database.
        /// </summary>
        public static bool PreventDBConnection
        {
            get
            {
                if (!m_PreventDBConnection.HasValue)
                {
                    m_PreventDBConnection = ConvHelper.TryBoolean(
                        ConfigurationManager.AppSettings["PreventDBConnection"], false);
                }

                return m_PreventDBConnection == true;
            }
            set
            {
                m_PreventDBConnection = value;
            }
        }

        public static void TestPreventDBConnection()
        {
            // Meant to be called before touching the database; it throws only when
            // PreventDBConnection reads true.
            if (!PreventDBConnection) return;

            throw new System.ApplicationException(@"Database connections are not allowed in this context. The configuration setting, PreventDBConnection, is True. 
                This error generally occurs when database code is executed from the client.");
        }

        public static string ResolveConnectionSettingKey(string p_databaseConnectionSettingName = null)
        {
            // A caller's explicit connection name wins; null or empty uses the configured default
            // key.
            if (string.IsNullOrEmpty(p_databaseConnectionSettingName))
            {
                return DAOSettings.SQLConnectionSettingKey;
            }

            return p_databaseConnectionSettingName;
        }

        public static string GetDefaultConnectionString()
        {
            string connectionName = DAOSettings.SQLConnectionSettingKey;
            // The ConnectionStrings indexer returns null for an unknown name, so a missing entry
            // surfaces as a NullReferenceException on ConnectionString.
            return ConfigurationManager.ConnectionStrings[connectionName].ConnectionString;
        }
    }
}
