/*
 * Wraps the Database type from Unique.Lib.NPoco for SQL Server access. NPocoHelper<T> keeps one
 * connection string, which is the DAOSettings default unless one is passed in. It builds a single
 * Database from that string on first use, and its Save, Fetch and SingleOrDefault calls then share
 * it. The non-generic NPocoHelper either returns a new default Database on each call or hands out
 * one static instance.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.NPoco;

namespace Unique.DTO.Model
{
    public class NPocoHelper<T>
    {
        string _connectionString;

        public NPocoHelper(string p_connectionString = null)
        {
            if (p_connectionString == null)
            {
                _connectionString = DAOSettings.GetDefaultConnectionString();
            }
            else
            {
                _connectionString = p_connectionString;
            }
        }

        Database _db;

        public Database Database
        {
            get
            {
                if (_db != null)
                    return _db;

                // Only null throws here. A null constructor argument has already fallen back to
                // the DAOSettings default, so this fires only when that default is itself null.
                if (_connectionString == null)
                    throw new Exception("Connection string cannot be empty!");

                _db = new Database(_connectionString, "System.Data.SqlClient");
                return _db;
            }
        }

        public bool Save(T t)
        {
            // The result is always true once Save returns, so a failure reaches callers only as an
            // exception.
            Database.Save<T>(t);
            return true;
        }

        public List<T> Fetch(string sql, params object[] args)
        {
            return Database.Fetch<T>(sql, args);
        }

        public T SingleOrDefault(string sql, params object[] args)
        {
            return Database.SingleOrDefault<T>(sql, args);
        }
    }

    public class NPocoHelper
    {
        private static Database m_DB;
        public static Database DB
        {
            get
            {
                if (m_DB == null)
                {
                    // The shared instance is created with the standard timeout, because the
                    // extended timeout is never requested here.
                    m_DB = GetDefaultDatabase();                    
                }
                return m_DB;
            }
        }

        public static Database GetDefaultDatabase(bool useExtendedTimeoutIfPresent = false)
        {
            string cnxString = DAOSettings.GetDefaultConnectionString();
            Database db = new Database(cnxString, "System.Data.SqlClient");
            if(useExtendedTimeoutIfPresent)
                db.CommandTimeout = DAOSettings.CommandTimeoutExtended;
            return db;
        }
    }
}
