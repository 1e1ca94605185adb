using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using Newtonsoft.Json;
using Unique.Bindable;
using Unique.CAIRS.WPF.Areas.Reporting;
using Unique.DataFile.XLSX.Reader;
using Unique.Meta.Report;
using Unique.Meta.Report.ViewModel;
using Unique.Model;

namespace Unique.CAIRS.WPF.Areas.BulkImport
{
    /// <summary>
    /// An import template: how the columns of a sheet (report fields) go to the fields of the
    /// records imported (system fields), the values translated on the way, the masks applied, and
    /// the search that picks the rows. The template selection keeps the user's templates as JSON.
    /// </summary>
    public class BulkImportViewModel : BasePropertyManager
    {
        public BulkImportViewModel()
        {
            SystemFieldList = new List<SystemField>();
            ReportFieldList = new List<ImportField>();
            AssociationList = new ObservableCollection<BulkImportAssociationViewModel>();
            TranslationList = new ObservableCollection<BulkImportTranslationViewModel>();
            MaskAssociationList = new ObservableCollection<BulkImportMaskViewModel>();
            ReportSearchModel = new BulkImportSearchViewModel();
        }

        private string m_ConfigName;
        public string ConfigName
        {
            get { return m_ConfigName; }
            set { SetPropertyField(ref m_ConfigName, value); }
        }

        #region Field lists
        private List<SystemField> m_SystemFieldList;
        /// <summary>The fields a column can go to; the first, blank one is the "none" choice.</summary>
        public List<SystemField> SystemFieldList
        {
            get { return m_SystemFieldList; }
            set { SetPropertyField(ref m_SystemFieldList, value); }
        }

        private List<ImportField> m_ReportFieldList;
        /// <summary>The sheet's columns; the first, blank one (no column index) is the "none" choice.</summary>
        public List<ImportField> ReportFieldList
        {
            get { return m_ReportFieldList; }
            set { SetPropertyField(ref m_ReportFieldList, value); }
        }

        /// <summary>
        /// Takes the sheet's columns as the report fields. A column that the template already holds
        /// (same position and heading) keeps its instance, so the mappings, translations and masks
        /// that point at it stay attached.
        /// </summary>
        public void MergeReportFieldList(List<ImportField> importList)
        {
            var existing = IndexReportFieldListByPosition();
            var merged = new List<ImportField>(importList.Count);
            foreach (ImportField field in importList)
            {
                ImportField old;
                if (field.ColumnIndex.HasValue && existing.TryGetValue(field.ColumnIndex.Value, out old)
                    && string.Equals(old.Heading, field.Heading, StringComparison.OrdinalIgnoreCase))
                {
                    merged.Add(old);
                }
                else
                {
                    merged.Add(field);
                }
            }
            ReportFieldList = merged;
        }

        /// <summary>Takes the fields offered (the caller keeps the instances already mapped).</summary>
        public void MergeSystemFieldList(List<SystemField> systemFieldList)
        {
            SystemFieldList = systemFieldList;
        }

        /// <summary>The system fields by field name (the first of a name wins; the blank entry is left out).</summary>
        public Dictionary<string, SystemField> IndexSystemFieldListByFieldName()
        {
            var result = new Dictionary<string, SystemField>(StringComparer.OrdinalIgnoreCase);
            foreach (SystemField field in SystemFieldList ?? new List<SystemField>())
            {
                if (string.IsNullOrEmpty(field?.FieldName) || result.ContainsKey(field.FieldName)) continue;
                result.Add(field.FieldName, field);
            }
            return result;
        }

        /// <summary>
        /// The positions in SystemFieldList by caption, and by field name as well: a sheet heading is
        /// matched against the captions, a stored association (AssociationMatchModel) and the
        /// reference table's columns name the field. The first of a key wins.
        /// </summary>
        public Dictionary<string, int> IndexSystemFieldListByCaption()
        {
            var result = new Dictionary<string, int>(StringComparer.OrdinalIgnoreCase);
            var list = SystemFieldList ?? new List<SystemField>();
            for (int i = 0; i < list.Count; i++)
            {
                if (!string.IsNullOrEmpty(list[i]?.Caption) && !result.ContainsKey(list[i].Caption))
                    result.Add(list[i].Caption, i);
            }
            for (int i = 0; i < list.Count; i++)
            {
                if (!string.IsNullOrEmpty(list[i]?.FieldName) && !result.ContainsKey(list[i].FieldName))
                    result.Add(list[i].FieldName, i);
            }
            return result;
        }

        /// <summary>The report fields by column position (the blank entry is left out).</summary>
        public Dictionary<int, ImportField> IndexReportFieldListByPosition()
        {
            var result = new Dictionary<int, ImportField>();
            foreach (ImportField field in ReportFieldList ?? new List<ImportField>())
            {
                if (field?.ColumnIndex == null || result.ContainsKey(field.ColumnIndex.Value)) continue;
                result.Add(field.ColumnIndex.Value, field);
            }
            return result;
        }

        /// <summary>A real system field is picked (not none, not the blank entry).</summary>
        public bool IsFieldSelected(SystemField field)
        {
            return !string.IsNullOrEmpty(field?.FieldName);
        }

        /// <summary>A real column is picked (not none, not the blank entry).</summary>
        public bool IsFieldSelected(ImportField field)
        {
            return field?.ColumnIndex != null;
        }
        #endregion

        #region Mappings
        /// <summary>The remembered heading-to-field matches of this kind of import (set on every show).</summary>
        [JsonIgnore]
        public AssociationMatchModel AssociationConfig { get; set; }

        private ObservableCollection<BulkImportAssociationViewModel> m_AssociationList;
        /// <summary>Which column goes to which field, in order; a column may feed several fields.</summary>
        public ObservableCollection<BulkImportAssociationViewModel> AssociationList
        {
            get { return m_AssociationList; }
            set { SetPropertyField(ref m_AssociationList, value); }
        }
        #endregion

        #region Translations
        private ObservableCollection<BulkImportTranslationViewModel> m_TranslationList;
        /// <summary>The values of a column replaced by other values for a field.</summary>
        public ObservableCollection<BulkImportTranslationViewModel> TranslationList
        {
            get { return m_TranslationList; }
            set { SetPropertyField(ref m_TranslationList, value); }
        }

        /// <summary>
        /// A translation row for every value the sheet holds in the column, for each pair of the
        /// picked field and column; with only one of them picked, the pairs are the mappings of
        /// that one. A value already translated for the pair is not added again; a new row
        /// translates the value to itself until the user changes it.
        /// </summary>
        public void AddFullSystemFieldTranslation(SystemField systemField, ImportField reportField, string fileName, int sheetNumber)
        {
            var pairs = GetFieldPairs(systemField, reportField);
            if (!pairs.Any())
                throw new ApplicationException("The selected fields are not mapped to each other.  Please map them first, or select both fields.");

            DataTable sheet = new TransferToDataset().DoTransfer(fileName, null, (short)sheetNumber).Tables[0];
            foreach (var pair in pairs)
            {
                int column = pair.Value.ColumnIndex.Value;
                if (column >= sheet.Columns.Count)
                    throw new ApplicationException("The column " + pair.Value + " is not in the selected sheet.");

                var known = new HashSet<string>(TranslationList
                    .Where(t => t.SystemField == pair.Key && t.ReportField == pair.Value)
                    .Select(t => t.SourceValue ?? string.Empty));
                foreach (DataRow row in sheet.Rows)
                {
                    string value = row.IsNull(column) ? string.Empty : Convert.ToString(row[column]);
                    if (!known.Add(value)) continue;
                    TranslationList.Add(new BulkImportTranslationViewModel
                    {
                        SystemField = pair.Key,
                        ReportField = pair.Value,
                        SourceValue = value,
                        TranslatedValue = value
                    });
                }
            }
        }

        /// <summary>Removes the translations of the picked field and/or column (an unpicked one matches all).</summary>
        public void RemoveSystemFieldTranslation(SystemField systemField, ImportField reportField)
        {
            bool bySystem = IsFieldSelected(systemField);
            bool byReport = IsFieldSelected(reportField);
            for (int i = TranslationList.Count - 1; i >= 0; i--)
            {
                var item = TranslationList[i];
                if (bySystem && !string.Equals(item.SystemField?.FieldName, systemField.FieldName, StringComparison.OrdinalIgnoreCase)) continue;
                if (byReport && item.ReportField?.ColumnIndex != reportField.ColumnIndex) continue;
                TranslationList.RemoveAt(i);
            }
        }

        private List<KeyValuePair<SystemField, ImportField>> GetFieldPairs(SystemField systemField, ImportField reportField)
        {
            bool bySystem = IsFieldSelected(systemField);
            bool byReport = IsFieldSelected(reportField);
            var result = new List<KeyValuePair<SystemField, ImportField>>();
            if (bySystem && byReport)
            {
                result.Add(new KeyValuePair<SystemField, ImportField>(systemField, reportField));
                return result;
            }
            foreach (var assoc in AssociationList)
            {
                if (!IsFieldSelected(assoc.SystemField) || !IsFieldSelected(assoc.ReportField)) continue;
                if (bySystem && assoc.SystemField != systemField) continue;
                if (byReport && assoc.ReportField != reportField) continue;
                if (result.Any(p => p.Key == assoc.SystemField && p.Value == assoc.ReportField)) continue;
                result.Add(new KeyValuePair<SystemField, ImportField>(assoc.SystemField, assoc.ReportField));
            }
            return result;
        }
        #endregion

        #region Masks
        private ObservableCollection<BulkImportMaskViewModel> m_MaskAssociationList;
        /// <summary>The masks (MaskDropdown codes) applied to a column's values or to a field's value.</summary>
        public ObservableCollection<BulkImportMaskViewModel> MaskAssociationList
        {
            get { return m_MaskAssociationList; }
            set { SetPropertyField(ref m_MaskAssociationList, value); }
        }

        /// <summary>
        /// A new mask row: on the field (for the values that come from the column, when one is
        /// picked), or, with no field picked, on the column's values themselves.
        /// </summary>
        public void AddNewMaskAssoc(ImportField reportField, SystemField cairsField)
        {
            BulkImportMaskViewModel mask = IsFieldSelected(cairsField) ? new BulkImportMaskViewModel() : new BulkImportSourceMaskViewModel();
            mask.ReportField = IsFieldSelected(reportField) ? reportField : null;
            mask.SystemField = IsFieldSelected(cairsField) ? cairsField : null;
            MaskAssociationList.Add(mask);
        }

        /// <summary>
        /// Removes the masks of the column and/or field given; with neither, every mask.
        /// </summary>
        public void RemoveMatchingMaskAssoc(ImportField reportField, SystemField cairsField)
        {
            for (int i = MaskAssociationList.Count - 1; i >= 0; i--)
            {
                var item = MaskAssociationList[i];
                if (reportField != null && item.ReportField != reportField) continue;
                if (cairsField != null && item.SystemField != cairsField) continue;
                MaskAssociationList.RemoveAt(i);
            }
        }
        #endregion

        #region Search
        private BulkImportSearchViewModel m_ReportSearchModel;
        /// <summary>The search over the sheet's columns that picks the rows imported.</summary>
        [JsonIgnore]
        public BulkImportSearchViewModel ReportSearchModel
        {
            get { return m_ReportSearchModel; }
            set { SetPropertyField(ref m_ReportSearchModel, value); }
        }

        /// <summary>The search as the template stores it.</summary>
        public SearchGroup SearchRoot
        {
            get { return ReportSearchModel?.ExportSearch(); }
            set { ReportSearchModel?.ImportSearch(value); }
        }
        #endregion

        #region Selections of the template screen
        private string m_SelectedNewReportField;
        /// <summary>The heading typed or picked to add to the search.</summary>
        [JsonIgnore]
        public string SelectedNewReportField
        {
            get { return m_SelectedNewReportField; }
            set { SetPropertyField(ref m_SelectedNewReportField, value); }
        }

        private SystemField m_SelectedSystemTranslationField;
        [JsonIgnore]
        public SystemField SelectedSystemTranslationField
        {
            get { return m_SelectedSystemTranslationField; }
            set { SetPropertyField(ref m_SelectedSystemTranslationField, value); }
        }

        private ImportField m_SelectedReportTranslationField;
        [JsonIgnore]
        public ImportField SelectedReportTranslationField
        {
            get { return m_SelectedReportTranslationField; }
            set { SetPropertyField(ref m_SelectedReportTranslationField, value); }
        }

        private ImportField m_SelectedMappingField;
        [JsonIgnore]
        public ImportField SelectedMappingField
        {
            get { return m_SelectedMappingField; }
            set { SetPropertyField(ref m_SelectedMappingField, value); }
        }

        private ImportField m_SelectedSourceMaskField;
        [JsonIgnore]
        public ImportField SelectedSourceMaskField
        {
            get { return m_SelectedSourceMaskField; }
            set { SetPropertyField(ref m_SelectedSourceMaskField, value); }
        }

        private SystemField m_SelectedDestinationMaskField;
        [JsonIgnore]
        public SystemField SelectedDestinationMaskField
        {
            get { return m_SelectedDestinationMaskField; }
            set { SetPropertyField(ref m_SelectedDestinationMaskField, value); }
        }
        #endregion

        public override string ToString()
        {
            return ConfigName ?? string.Empty;
        }
    }

    /// <summary>One mapping of an import template: the column and the field it goes to.</summary>
    public class BulkImportAssociationViewModel : BasePropertyManager
    {
        private ImportField m_ReportField;
        public ImportField ReportField
        {
            get { return m_ReportField; }
            set { SetPropertyField(ref m_ReportField, value); }
        }

        private SystemField m_SystemField;
        public SystemField SystemField
        {
            get { return m_SystemField; }
            set { SetPropertyField(ref m_SystemField, value); }
        }

        /// <summary>A second mapping of the same column and field.</summary>
        public BulkImportAssociationViewModel Copy()
        {
            return new BulkImportAssociationViewModel { ReportField = ReportField, SystemField = SystemField };
        }
    }

    /// <summary>One translated value: a value of the column and what the field gets instead.</summary>
    public class BulkImportTranslationViewModel : BasePropertyManager
    {
        public ImportField ReportField { get; set; }

        public SystemField SystemField { get; set; }

        private string m_SourceValue;
        public string SourceValue
        {
            get { return m_SourceValue; }
            set { SetPropertyField(ref m_SourceValue, value); }
        }

        private string m_TranslatedValue;
        public string TranslatedValue
        {
            get { return m_TranslatedValue; }
            set { SetPropertyField(ref m_TranslatedValue, value); }
        }

        public override string ToString()
        {
            return ReportField?.Heading + " \"" + SourceValue + "\" -> " + SystemField?.Caption + " \"" + TranslatedValue + "\"";
        }
    }

    /// <summary>
    /// A mask (MaskDropdown codes, e.g. "TRIM,UPPER") applied to the value a field gets (from the
    /// column, when one is given).
    /// </summary>
    public class BulkImportMaskViewModel : BasePropertyManager
    {
        public ImportField ReportField { get; set; }

        public SystemField SystemField { get; set; }

        private string m_Mask;
        public string Mask
        {
            get { return m_Mask; }
            set { SetPropertyField(ref m_Mask, value); }
        }

        /// <summary>A second row with the same column, field and mask.</summary>
        public BulkImportMaskViewModel Copy()
        {
            var copy = (BulkImportMaskViewModel)Activator.CreateInstance(GetType());
            copy.ReportField = ReportField;
            copy.SystemField = SystemField;
            copy.Mask = Mask;
            return copy;
        }

        public override string ToString()
        {
            return (ReportField?.Heading ?? "(any column)") + " -> " + (SystemField?.Caption ?? "(the column's values)") + ": " + Mask;
        }
    }

    /// <summary>A mask applied to a column's values themselves, before they go to any field.</summary>
    public class BulkImportSourceMaskViewModel : BulkImportMaskViewModel
    {
    }

    /// <summary>A sheet file used for imports, with the sheet and template last used with it.</summary>
    public class BulkImportFileModel : BasePropertyManager
    {
        private string m_FileName;
        public string FileName
        {
            get { return m_FileName; }
            set { SetPropertyField(ref m_FileName, value); }
        }

        private WorkSheetName m_LastUsedSheet;
        public WorkSheetName LastUsedSheet
        {
            get { return m_LastUsedSheet; }
            set { SetPropertyField(ref m_LastUsedSheet, value); }
        }

        private BulkImportViewModel m_LastTemplate;
        public BulkImportViewModel LastTemplate
        {
            get { return m_LastTemplate; }
            set { SetPropertyField(ref m_LastTemplate, value); }
        }

        public override string ToString()
        {
            return FileName ?? string.Empty;
        }
    }

    /// <summary>
    /// The search of an import template: criteria over the sheet's columns (named by heading).
    /// </summary>
    public class BulkImportSearchViewModel : BaseSearchViewModel
    {
        public BulkImportSearchViewModel()
        {
            InitSearchGroupIfNeeded();
        }

        /// <summary>A stored criterion's column, by its heading.</summary>
        protected override AvailableField Import_GetAvailableField(FieldBase importField, string parameterTypeName)
        {
            return new ImportAvailableField(importField?.Definition?.Name);
        }

        /// <summary>
        /// A column named by a stored criterion is always offered (by its heading), so there is no
        /// error entry to drop: the field's own error state is cleared.
        /// </summary>
        public override void ResolveError(AvailableField field)
        {
            if (field != null) field.ErrorState = null;
        }

        /// <summary>The search as stored: the root group.</summary>
        public SearchGroup ExportSearch()
        {
            InitSearchGroupIfNeeded();
            return SearchGroupList.First().Export();
        }

        /// <summary>Replaces the search by a stored one (none: an empty root group).</summary>
        public void ImportSearch(SearchGroup root)
        {
            Import_SearchGroup(root);
            InitSearchGroupIfNeeded();
        }
    }
}
