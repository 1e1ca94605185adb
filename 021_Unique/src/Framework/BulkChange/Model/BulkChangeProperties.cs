/*
 * Holds the settings of one bulk change: where the source data comes from, how destination fields
 * map to source columns or fixed defaults, and the process flags. SourceData setters store the new
 * value and invoke PropertyChanged with it only when RaiseEvents is true. RaiseEvents starts
 * false, so sets raise nothing until a caller turns it on. Association and BulkChangeProcess are
 * plain fields that BulkChangeDataUtil reads directly.
 */
using Unique.Framework.BulkChange.Definition;
using Unique.Utilities;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;

namespace Unique.Framework.BulkChange.Model
{
    public class BulkChangeProperties // this class is used for serialization, it is the meat of all the configuration settings
    {
        public SourceData SourceData = new SourceData();
        public Association Association = new Association();
        public BulkChangeProcess Process = new BulkChangeProcess();
    }
    public class SourceData
    {
        private SourceType m_sourceType;
        /// <summary>
        /// Handlers receive only the new value, not which property changed.
        /// </summary>
        public event PropertyChangedHandler PropertyChanged;
        public SourceType SourceType
        {
            get
            {
                return m_sourceType;
            }
            set
            {
                m_sourceType = value;
                if (RaiseEvents)
                    PropertyChanged?.Invoke(value);
            }
        }
        private string m_connectionString;
        public String ConnectionString
        {
            get
            {
                return m_connectionString;
            }
            set
            {
                m_connectionString = value;
                if (RaiseEvents)
                    PropertyChanged?.Invoke(value);
            }
        }
        private string m_filePath;
        public String FilePath
        {
            get
            {
                return m_filePath;
            }
            set
            {
                m_filePath = value;
                if (RaiseEvents)
                    PropertyChanged?.Invoke(value);
            }
        }

        private string m_sheet;
        public String Sheet
        {
            get
            {
                return m_sheet;
            }
            set
            {
                m_sheet = value;
                if (RaiseEvents)
                    PropertyChanged?.Invoke(value);
            }
        }

        private string m_query;
        public String Query
        {
            get
            {
                return m_query;
            }
            set
            {
                m_query = value;
                if (RaiseEvents)
                    PropertyChanged?.Invoke(value);
            }
        }


        /// <summary>
        /// Checked on every setter call, so it can be switched on and off between sets.
        /// </summary>
        public bool RaiseEvents = false;
    }

    public class Association
    {
        public Dictionary<String, String> FindFields = new Dictionary<string, string>();                // destination: source mapping
        public Dictionary<String, String> ExternalFields = new Dictionary<string, string>();            // destination: source mapping
        /// <summary>
        /// Maps a destination field to a fixed value. BulkChangeDataUtil writes this value itself,
        /// not a source column's content, when the mapped source value is missing or blank.
        /// </summary>
        public Dictionary<String, String> DefaultFields = new Dictionary<string, string>();

        public void ResetAll()
        {
            // Clears every mapping while keeping the dictionaries themselves.
            FindFields.Clear();
            ExternalFields.Clear();
            DefaultFields.Clear();
        }
    }

    public class BulkChangeProcess
    {
        public int BatchSize;
        /// <summary>
        /// When false, a source row whose find key matches several records fails instead of being
        /// updated or deleted.
        /// </summary>
        public bool AllowMultiRecordUpdate;
        /// <summary>
        /// When false, find and lookup keys compare upper-cased string values, with null and DBNull
        /// read as empty.
        /// </summary>
        public bool CaseSensitive;
    }
}
