/*
 * Wraps a template DataTable (the first table of a DataSet, or a given table) and copies one
 * chosen row into a DTOBasic that the read-only properties then expose. Every column read goes
 * through Value, which turns a missing row, a missing column or DBNull into null; StringValue then
 * gives "" and Flag gives a null bool. CurrentRow, or SetCurrentRowToFirstRow returning true, must
 * run before any property is read, because m_currentDTO stays null until then. InitializeorChange
 * is copied out of the DTO, so a caller can change it without touching the DTO.
 */
using System;
using System.Data;
using Unique.DTO.Table.Template911;
using Unique.Utilities;

namespace Unique.Framework.SystemSetting.Data.Interface911
{
    /// <summary>
    /// Reads one 911 interface template record (a row of Interface911) as the template windows, the
    /// service and the loader use it.
    /// </summary>
    public class Interface911FieldHelper
    {
        /// <summary>
        /// Supplies the column names (the Fn methods) that CurrentRow looks up; one instance is
        /// shared by all helpers.
        /// </summary>
        private static readonly SchemaName Sch = new SchemaName();
        private readonly DataTable m_table;
        private DataRow m_row;

        /// <summary>The template record as a DTO; the service reads its GUID.</summary>
        public DTOBasic m_currentDTO;

        public Interface911FieldHelper(DataSet templateData)
        {
            // The DataSet is kept even when it has no tables; m_table then stays null and
            // SetCurrentRowToFirstRow returns false.
            TemplateData = templateData;
            if (templateData != null && templateData.Tables.Count > 0)
                m_table = templateData.Tables[0];
        }

        /// <summary>
        /// TemplateData stays null with this constructor.
        /// </summary>
        public Interface911FieldHelper(DataTable templateList)
        {
            m_table = templateList;
        }

        public DataSet TemplateData { get; private set; }

        public DataRow Row { get { return m_row; } }

        /// <summary>Makes the given template row the current one.</summary>
        public void CurrentRow(DataRow row)
        {
            m_row = row;
            // Format911 and ExtensionLength fall back to 0 and RunOnSchedule to false when empty
            // or unreadable; the other nullable fields keep null so each property getter can
            // choose its own default.
            m_currentDTO = new DTOBasic
            {
                GUID = GuidHelper.ObjectToGuid(Value(Sch.FnGUID())),
                TemplateName = StringValue(Sch.FnTemplateName()),
                Format911 = ConvHelper.TryByte(Value(Sch.FnFormat911())) ?? 0,
                Path = StringValue(Sch.FnPath()),
                FileName = StringValue(Sch.FnFileName()),
                ExtensionLength = ConvHelper.TryByte(Value(Sch.FnExtensionLength())) ?? 0,
                NENAFormat = ConvHelper.TryByte(Value(Sch.FnNENAFormat())),
                EmailAddress = StringValue(Sch.FnEmailAddress()),
                InitializeorChange = ConvHelper.TryByte(Value(Sch.FnInitializeorChange())),
                CompanyName = StringValue(Sch.FnCompanyName()),
                State = StringValue(Sch.FnState()),
                ExtractDate = StringValue(Sch.FnExtractDate()),
                CountryID = StringValue(Sch.FnCountryID()),
                CycleCounter = ConvHelper.TryInteger(Value(Sch.FnCycleCounter())),
                NoHeaderFooter = Flag(Sch.FnNoHeaderFooter()),
                IncludeAllNumber = Flag(Sch.FnIncludeAllNumber()),
                RunOnSchedule = Flag(Sch.FnRunOnSchedule()) ?? false,
                RemoveCounterInFileName = Flag(Sch.FnRemoveCounterInFileName()),
                InputDataSource = ConvHelper.TryByte(Value(Sch.FnInputDataSource())),
                RemoveQuotesOnOutput = Flag(Sch.FnRemoveQuotesOnOutput()),
                StandardRecordsOnly = Flag(Sch.FnStandardRecordsOnly()),
            };
            // Each CurrentRow call overwrites this copy, so a value a caller sets lasts only until
            // the next row is chosen.
            InitializeorChange = m_currentDTO.InitializeorChange;
        }

        /// <summary>Makes the first template row the current one; False when there is none.</summary>
        public bool SetCurrentRowToFirstRow()
        {
            if (m_table == null || m_table.Rows.Count == 0) return false;
            CurrentRow(m_table.Rows[0]);
            return true;
        }

        private object Value(string column)
        {
            // Checking the column first returns null instead of throwing when the row's table
            // lacks that column.
            if (m_row == null || !m_row.Table.Columns.Contains(column)) return null;
            object v = m_row[column];
            return v == DBNull.Value ? null : v;
        }

        private string StringValue(string column)
        {
            object v = Value(column);
            return v == null ? "" : v.ToString();
        }

        private bool? Flag(string column)
        {
            object v = Value(column);
            // A value that cannot be read as a boolean gives false, while an absent or DBNull
            // value gives null.
            return v == null ? (bool?)null : ConvHelper.TryBoolean(v, false);
        }

        public string TemplateName { get { return m_currentDTO.TemplateName; } }
        public bool RunOnSchedule { get { return m_currentDTO.RunOnSchedule; } }
        /// <summary>
        /// The stored byte is cast as it is; an empty or unreadable column gives the enum value 0.
        /// </summary>
        public Format911 Format911 { get { return (Format911)m_currentDTO.Format911; } }
        public byte ExtensionLength { get { return m_currentDTO.ExtensionLength; } }
        public byte? NENAFormat { get { return m_currentDTO.NENAFormat; } }
        /// <summary>I (0) writes every record, C (1) only the changes since the last generated list.</summary>
        public byte? InitializeorChange { get; set; }
        /// <summary>
        /// A null source maps to the enum value 0.
        /// </summary>
        public InputDataSource InputDataSource { get { return (InputDataSource)(m_currentDTO.InputDataSource ?? 0); } }
        public bool StandardRecordsOnly { get { return m_currentDTO.StandardRecordsOnly ?? false; } }
        public bool NoHeaderFooter { get { return m_currentDTO.NoHeaderFooter ?? false; } }
        public bool RemoveQuotesOnOutput { get { return m_currentDTO.RemoveQuotesOnOutput ?? false; } }
        public string CompanyName { get { return m_currentDTO.CompanyName; } }
        public string State { get { return m_currentDTO.State; } }
        public string ExtractDate { get { return m_currentDTO.ExtractDate; } }
        public string CountryID { get { return m_currentDTO.CountryID; } }
        public int CycleCounter { get { return m_currentDTO.CycleCounter ?? 0; } }

        /// <summary>
        /// The file the template writes: its path, its file name (the template name when none is
        /// given), the cycle counter unless Remove_Counter_In_File_Name is set, and the format's extension.
        /// </summary>
        public string InterfacePathAndFileName
        {
            get
            {
                // An empty FileName falls back to the template name.
                string name = string.IsNullOrEmpty(m_currentDTO.FileName) ? m_currentDTO.TemplateName : m_currentDTO.FileName;
                string ext = System.IO.Path.GetExtension(name);
                // An extension given in the name wins over the format's; e.g. "list.txt" splits
                // into "list" and ".txt".
                if (ext != "") name = name.Substring(0, name.Length - ext.Length);
                else ext = FormatManager.GetFormat(Format911).FileExtension;
                // A null flag counts as false, so the counter is added; e.g. "list" with
                // CycleCounter 7 and Path "C:\out" gives "C:\out\list_7.txt", and "Main" with no
                // extension gives "Main_7" plus the format's extension.
                if (!(m_currentDTO.RemoveCounterInFileName ?? false)) name += "_" + CycleCounter.ToString();
                return System.IO.Path.Combine(m_currentDTO.Path ?? "", name + ext);
            }
        }
    }
}
