using System;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace Unique.DataFile.CSV.Reader
{
    /// <summary>
    /// Reads comma separated records one at a time from a text reader, with the field rules of
    /// TransferToDataTable (double-quoted fields, a doubled quote inside quotes is a quote, a
    /// quoted field may hold delimiters and line breaks). Empty lines are skipped. With
    /// hasHeaders, the first record gives the field headers and is not returned as a record.
    /// Disposing the reader disposes the text reader it reads.
    /// </summary>
    public class CsvReader : IDisposable
    {
        private readonly TextReader m_reader;
        private readonly TransferToDataTable m_parser;
        private readonly bool m_hasHeaders;
        private string[] m_headers;
        private List<string> m_current;

        public CsvReader(TextReader reader, bool hasHeaders)
            : this(reader, hasHeaders, ',')
        {
        }

        public CsvReader(TextReader reader, bool hasHeaders, char delimiter)
        {
            if (reader == null) throw new ArgumentNullException("reader");
            m_reader = reader;
            m_hasHeaders = hasHeaders;
            m_parser = new TransferToDataTable { Delimiter = delimiter };
        }

        /// <summary>
        /// Moves to the next record; false at the end of the data.
        /// </summary>
        public bool ReadNextRecord()
        {
            if (m_hasHeaders && m_headers == null)
            {
                List<string> headers = ReadNonEmpty();
                if (headers == null)
                {
                    m_headers = new string[0];
                    m_current = null;
                    return false;
                }
                m_headers = headers.ToArray();
            }
            m_current = ReadNonEmpty();
            return m_current != null;
        }

        /// <summary>
        /// The number of fields of the current record (of the headers before the first record).
        /// </summary>
        public int FieldCount
        {
            get
            {
                if (m_current != null) return m_current.Count;
                return m_headers == null ? 0 : m_headers.Length;
            }
        }

        /// <summary>
        /// The field of the current record at the zero-based index.
        /// </summary>
        public string this[int field]
        {
            get
            {
                if (m_current == null) throw new InvalidOperationException("There is no current record: call ReadNextRecord first.");
                if (field < 0 || field >= m_current.Count) throw new ArgumentOutOfRangeException("field", field, "The record has " + m_current.Count + " fields.");
                return m_current[field];
            }
        }

        /// <summary>
        /// The field headers (empty when the reader has none).
        /// </summary>
        public string[] GetFieldHeaders()
        {
            if (m_hasHeaders && m_headers == null)
            {
                List<string> headers = ReadNonEmpty();
                m_headers = headers == null ? new string[0] : headers.ToArray();
            }
            return m_headers == null ? new string[0] : (string[])m_headers.Clone();
        }

        private List<string> ReadNonEmpty()
        {
            List<string> fields;
            while ((fields = m_parser.ReadRecord(m_reader, new StringBuilder())) != null)
            {
                if (fields.Count == 1 && fields[0].Length == 0) continue;
                return fields;
            }
            return null;
        }

        public void Dispose()
        {
            m_reader.Dispose();
        }
    }
}
