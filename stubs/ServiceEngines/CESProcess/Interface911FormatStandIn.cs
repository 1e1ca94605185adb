// Stand-in for the 911 interface format engine (the format managers that describe each 911 file
// format, its template columns and column mapping, and the execution manager that writes the
// NENA/CSV/XML 911 file). No part holds this engine; the client's 911 template windows
// (Frm_911TemplateMain, Frm_911TemplateDetails, Frm_911TemplateColumnMapDetail) and the 018 column
// mapping DAO reach it through FormatManager. This stand-in does no work: FormatManager says that
// the 911 interface is not part of this build; the models keep what they are given.
using System.Collections.Generic;
using System.Data;
using Unique.DTO.Table.Template911;
using Unique.Utilities;

namespace Unique.Framework.SystemSetting.Data.Interface911
{
    /// <summary>
    /// Stand-in: what a 911 file format offers its template windows.
    /// </summary>
    public interface IFormatManager
    {
        /// <summary>True when the format's template columns can be mapped to other fields.</summary>
        bool HasColumnMapping { get; }
        /// <summary>The mapping table's column that names a template column.</summary>
        string CustomFieldName { get; }
        /// <summary>The mapping table's column that holds a template column's size; empty when the format has none.</summary>
        string CustomSizeName { get; }
        /// <summary>True when the format writes change files (the last generated data is kept).</summary>
        bool SupportsChangeOption { get; }
        /// <summary>The schema of the format's last generated data; Nothing when column mapping is not supported.</summary>
        IClsDataDefinition SchLastGenerated { get; }
        /// <summary>The format's template columns with their mapping columns.</summary>
        DataTable GetMappingTable(InputDataSource inputDataSource, bool standardRecordsOnly);
    }

    /// <summary>
    /// Stand-in for the format managers: the 911 interface is not part of this build.
    /// </summary>
    public static class FormatManager
    {
        private const string NotInBuild = "The 911 interface is not part of this build.";

        public static IFormatManager GetFormat(Format911 format)
        {
            throw new UniqueException(NotInBuild);
        }

        public static FormatInterface911Values GetInterface911UIProperties(Format911 format)
        {
            throw new UniqueException(NotInBuild);
        }

        public static ExecutionManager GetExecutionManager(Interface911FieldHelper helper)
        {
            throw new UniqueException(NotInBuild);
        }
    }

    /// <summary>
    /// Stand-in model: how each template column of a format is shown, by column name.
    /// </summary>
    public class FormatInterface911Values : Dictionary<string, UIDefault>
    {
    }

    /// <summary>
    /// Stand-in model: how a format shows one template column.
    /// </summary>
    public class UIDefault
    {
        public bool Hidden { get; set; }
        public bool ForceToNull { get; set; }
        public object DefaultValue { get; set; }
    }

    /// <summary>
    /// Stand-in model: a 911 template record (the first table of its DataSet) and the row read.
    /// </summary>
    public class Interface911FieldHelper
    {
        public Interface911FieldHelper(DataSet templateData)
        {
            TemplateData = templateData;
        }

        public DataSet TemplateData { get; set; }
        public DataRow CurrentRow { get; set; }

        /// <summary>Makes the template's first row the current row; False when there is none.</summary>
        public bool SetCurrentRowToFirstRow()
        {
            CurrentRow = null;
            if (TemplateData == null || TemplateData.Tables.Count == 0 || TemplateData.Tables[0].Rows.Count == 0) return false;
            CurrentRow = TemplateData.Tables[0].Rows[0];
            return true;
        }
    }

    /// <summary>
    /// Stand-in for the 911 file writer of a template: the 911 interface is not part of this build.
    /// </summary>
    public class ExecutionManager
    {
        private const string NotInBuild = "The 911 interface is not part of this build.";

        public ExecutionManager(IFormatManager format, Interface911FieldHelper helper)
        {
            Format = format;
            Helper = helper;
        }

        public IFormatManager Format { get; set; }
        public Interface911FieldHelper Helper { get; set; }
#pragma warning disable IDE1006
        /// <summary>The file the template writes.</summary>
        public string m_interfaceFileName;
#pragma warning restore IDE1006

        public bool Prevalidate()
        {
            throw new UniqueException(NotInBuild);
        }

        public ModelState Create911Interface_CreateModelState(DataSet dialPlans, DataTable columnMapping)
        {
            throw new UniqueException(NotInBuild);
        }

        public void Create911File(ModelState modelState)
        {
            modelState.Exception = new UniqueException(NotInBuild);
        }

        public ModelState GetLastGeneratedModelState()
        {
            throw new UniqueException(NotInBuild);
        }
    }
}
