/*
 * Edits one bulk import template: it maps the columns of an imported sheet onto system fields and
 * manages that template's search fields, translations and masks. Initialize builds the system
 * field list from the reference data, then the report field list from the import data, then the
 * associations that join the two, and only then sets MasterModel. The MasterModel setter swaps the
 * DataContext, moves the TemplateChanged subscription and rebinds the search control. The button
 * handlers read selections from the current template (ViewModel) and edit its observable lists in
 * place, and each row button finds its item through the sender's DataContext.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using Unique.CAIRS.WPF.Areas.Metadata;
using static Unique.CAIRS.WPF.Element.OrderedItemOptionControl;
using Unique.CAIRS.WPF.Util;
using Unique.CAIRS.Common.Display;
using Unique.Framework.BulkImport;
using Unique.Framework.BulkImport.Model;
using Unique.Meta.Report.ViewModel;
using Unique.Model;

namespace Unique.CAIRS.WPF.Areas.BulkImport
{
    /// <summary>
    /// Interaction logic for BulkImportOptionControl.xaml
    /// </summary>
    public partial class BulkImportOptionControl : UserControl
    {
        #region Constructor
        public BulkImportOptionControl()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Both datasets must hold at least one table, and mainModel must have a Template and
        /// SourceInfo. The order of the three helper calls matters, because the association step
        /// looks up fields in the system and report lists that the first two calls merge into the
        /// model.
        /// </summary>
        public void Initialize(
            BulkImportTemplateSelectionViewModel mainModel,
            DataSet p_importData,
            AssociationMatchModel assocConfig)
        {
            var model = mainModel.Template;
            var helper = mainModel.SourceInfo;
            // The config is stored before the associations are built, because a template with no
            // saved associations calls TryGetCairsFieldAssociation on it to guess each column's
            // system field.
            model.AssociationConfig = assocConfig;

            this.Initialize_CAIRSFieldList(model, helper.Template);
            this.Initialize_ReportFieldList(model, p_importData);
            this.Initialize_AssociationList(model);
            // This is set last: the setter rebinds the search control to this template's
            // ReportSearchModel and subscribes to TemplateChanged on the new master model.
            this.MasterModel = mainModel;
        }
        /// <summary>
        /// Builds a candidate list of the import table's columns and merges it into the model
        /// rather than replacing the model's list. The list starts with a parameterless
        /// ImportField, which the association code treats as the 'none' choice when its ColumnIndex
        /// is null.
        /// </summary>
        private void Initialize_ReportFieldList(BulkImportViewModel model, DataSet p_importData)
        {
            var dataTable = p_importData.Tables[0];
            List<ImportField> importList = new List<ImportField>();
            importList.Add(new ImportField());
            foreach (DataColumn col in dataTable.Columns)
            {
                // Each field keeps the column's caption and its zero-based position, so the third
                // column becomes an ImportField at index 2; positions are what saved associations
                // are matched on later.
                var item = new ImportField(col.Caption, dataTable.Columns.IndexOf(col));
                importList.Add(item);
            }

            // now, lets merge it into the current one
            model.MergeReportFieldList(importList);
        }

        /// <summary>
        /// Runs one of two paths: a saved template has its associations re-pointed at the freshly
        /// merged field instances, and an empty template gets one new association per real report
        /// column.
        /// </summary>
        private void Initialize_AssociationList(BulkImportViewModel model)
        {
            Dictionary<string, SystemField> systemFieldIndex = model.IndexSystemFieldListByFieldName();

            if (model.AssociationList != null && model.AssociationList.Any())
            {
                // if above, then we have a saved template loaded
                // simply [re]attach the system fields - report fields don't have reference models, so they will remain unattached no matter what
                Dictionary<int, ImportField> reportIndex = model.IndexReportFieldListByPosition();
                foreach (var assoc in model.AssociationList)
                {
                    // Null-conditional access lets associations with no system field, or a system
                    // field with no name, pass through unchanged.
                    var fieldName = assoc?.SystemField?.FieldName;
                    if (!String.IsNullOrEmpty(fieldName))
                    {
                        // Swapping in the instance from the merged system list means the
                        // association and the list refer to the same object. When the name is no
                        // longer present, the old SystemField is kept as it was.
                        if (systemFieldIndex.TryGetValue(assoc.SystemField.FieldName, out SystemField sysField))
                        {
                            assoc.SystemField = sysField;
                        }
                    }

                    // The report field is only re-attached when the saved column position still
                    // exists and its heading matches, ignoring case.
                    var columnIndex = assoc?.ReportField?.ColumnIndex;
                    if (columnIndex.HasValue)
                    {
                        if (reportIndex.TryGetValue(columnIndex.Value, out ImportField reportField))
                        {
                            // For example, a saved association at column 2 with heading "Name"
                            // attaches to a new column 2 headed "NAME", but if column 2 is now
                            // "Address" the saved ReportField is left in place.
                            if (String.Equals(reportField.Heading, assoc.ReportField.Heading, StringComparison.OrdinalIgnoreCase))
                            {
                                assoc.ReportField = reportField;
                            }
                        }
                    }
                }              
            }
            else
            {
                // initialize blank mappings to make the first pass easy, we can fill them in below
                var captionIndex = model.IndexSystemFieldListByCaption();
                // Associations are created in the order of the merged report field list, one per
                // entry that has a column index.
                List<BulkImportAssociationViewModel> assocList = new List<BulkImportAssociationViewModel>();
                foreach (var reportItem in model.ReportFieldList)
                {
                    if (reportItem.ColumnIndex == null)
                    {
                        // the none option is merely a ui concept
                        continue;
                    }

                    BulkImportAssociationViewModel association = new BulkImportAssociationViewModel();
                    association.ReportField = reportItem;

                    // The returned name is a key into captionIndex, and that lookup yields a
                    // position in SystemFieldList. If either step finds nothing, SystemField stays
                    // unset and the user maps the column by hand.
                    var systemName = model.AssociationConfig.TryGetCairsFieldAssociation(captionIndex, reportItem.Heading);
                    // The 0 only gives the variable a starting value; TryGetValue overwrites it,
                    // and it is read only when the lookup succeeds.
                    int systemFieldPos = 0;
                    if (!String.IsNullOrEmpty(systemName))
                    {
                        if (captionIndex.TryGetValue(systemName, out systemFieldPos))
                        {
                            association.SystemField = model.SystemFieldList[systemFieldPos];
                        }
                    }

                    assocList.Add(association);
                }

                // The whole collection is replaced, not cleared and refilled, so bindings that
                // point at the old AssociationList do not see these items.
                model.AssociationList = new System.Collections.ObjectModel.ObservableCollection<BulkImportAssociationViewModel>(assocList);
            }
        }
        
        /// <summary>
        /// Builds the selectable system fields from the reference table's columns and merges them
        /// into the model. Only columns that get_ColumnVisible reports as visible are used, with
        /// false as the default, so a column without that setting is skipped. A parameterless
        /// SystemField is added first as the list's blank entry.
        /// </summary>
        private void Initialize_CAIRSFieldList(BulkImportViewModel model, DataSet p_referenceData)
        {
            Dictionary<string, SystemField> systemFieldIndex = model.IndexSystemFieldListByFieldName();

            var referenceTable = p_referenceData.Tables[0];
            List<SystemField> systemFieldList = new List<SystemField>();
            systemFieldList.Add(new SystemField());
            var locatedColumnIndex = new HashSet<string>();
            foreach (DataColumn col in referenceTable.Columns)
            {
                if (!Unique.CAIRS.Common.Display.Properties.get_ColumnVisible(col, false))
                {
                    continue;
                }

                SystemField field = new SystemField(col.ColumnName, col.Caption);
                // Reusing the instance the model already holds keeps existing associations
                // pointing at an entry of the new list. Its DataType and MaxLength are then
                // refreshed from the current column.
                if (systemFieldIndex.TryGetValue(col.ColumnName, out SystemField existingField))
                {
                    // provides a loop back to track associations
                    field = existingField;
                }

                field.DataType = col.DataType;
                // DataColumn.MaxLength is -1 when no limit is set, which is stored here as null.
                field.MaxLength = col.MaxLength == -1 ? (int?)null : col.MaxLength;
                systemFieldList.Add(field);
                locatedColumnIndex.Add(col.ColumnName);
            }

            // Fields are ordered by caption, and equal captions by field name, before the merge.
            var ordSort = systemFieldList.OrderBy(item => item.Caption).ThenBy(item => item.FieldName);
            model.MergeSystemFieldList(new List<SystemField>(ordSort));
        }
        #endregion

        #region Members
        /// <summary>
        /// The property stores nothing of its own: it reads and writes the control's DataContext,
        /// so anything that replaces the DataContext elsewhere also changes MasterModel.
        /// </summary>
        public BulkImportTemplateSelectionViewModel MasterModel
        {
            get
            {
                return (BulkImportTemplateSelectionViewModel)this.DataContext;
            }
            set
            {
                // The handler is removed from the outgoing model first. Otherwise a replaced model
                // would keep raising events into this control, and setting the same model twice
                // would subscribe the handler twice.
                var model = MasterModel;
                if (model != null)
                {
                    // if we can, remove the event 
                    model.TemplateChanged -= this.MasterModel_TemplateChanged;
                }
                this.DataContext = value;
                if (MasterModel != null)
                {
                    // this means we only want to reattach the searchbinding when everything changes
                    MasterModel.TemplateChanged += this.MasterModel_TemplateChanged;
                }

                // This runs even when value is null, and then clears the search control's
                // DataContext.
                this.SetSearchBinding();
            }
        }

        private void MasterModel_TemplateChanged(object sender, EventArgs e)
        {
            this.SetSearchBinding();
        }

        /// <summary>
        /// Binds cntSearch to the current template's ReportSearchModel. It runs again on
        /// TemplateChanged because the master model can swap its Template, for example when the
        /// delete handler below assigns a new one.
        /// </summary>
        private void SetSearchBinding()
        {
            var model = MasterModel?.Template;
            if (model == null)
            {
                this.cntSearch.DataContext = null;
            }
            else
            {
                this.cntSearch.DataContext = model.ReportSearchModel;
            }
        }

        /// <summary>
        /// Returns null when there is no master model or no template selected; the handlers below
        /// all read their data through it.
        /// </summary>
        public BulkImportViewModel ViewModel
        {
            get
            {
                return MasterModel?.Template;
            }
        }
        #endregion
        #region Searching
        /// <summary>
        /// The name of the chosen report field is wrapped as an ImportAvailableField. Before the
        /// add, OverrideDestination is pointed at the Search of a new CustomReportDestination, and
        /// any exception from TryAddToSearch is shown to the user instead of being rethrown.
        /// </summary>
        private void btnAddSearch_Click(object sender, RoutedEventArgs e)
        {
            if (String.IsNullOrEmpty(ViewModel.SelectedNewReportField))
            {
                MessageBox.Show("Please select a report field to add to the search.");
            }
            else
            {
                var field = new ImportAvailableField(ViewModel.SelectedNewReportField);
                var search = new Reporting.CustomReportDestination();

                ViewModel.ReportSearchModel.OverrideDestination = search.Search;
                try
                {
                    ViewModel.ReportSearchModel.TryAddToSearch(field, true);
                }
                catch (Exception searchEx)
                {
                    Message.ShowError(searchEx);
                }
            }
        }
        #endregion
        #region Cross Referencing
        /// <summary>
        /// At least one of the two selected translation fields must be a real selection. The
        /// selected file's name and the sheet number are passed along with the fields, and any
        /// failure is reported in a message box.
        /// </summary>
        private void btnAddFullTranslation_Click(object sender, RoutedEventArgs e)
        {
            var systemField = ViewModel.SelectedSystemTranslationField;
            var reportField = ViewModel.SelectedReportTranslationField;
            if (!ViewModel.IsFieldSelected(systemField) && !ViewModel.IsFieldSelected(reportField))
            {
                // if neither one is selected, they can't add a full translation
                MessageBox.Show("Please select either a system field, a report field, or both to add to the translation.");
            }
            else
            {
                try
                {
                    var fileName = this.MasterModel.SelectedFile.FileName;
                    ViewModel.AddFullSystemFieldTranslation(systemField, reportField, fileName, this.MasterModel.Sheet.SheetNumber);
                }
                catch (Exception ex)
                {
                    MessageBox.Show("Error during translation: " + ex.Message);
                }
            }
        }

        /// <summary>
        /// Uses the same selection rule as the add handler, and asks for confirmation first: any
        /// answer other than Yes leaves the translations unchanged.
        /// </summary>
        private void btnRemoveFullTranslation_Click(object sender, RoutedEventArgs e)
        {
            var systemField = ViewModel.SelectedSystemTranslationField;
            var reportField = ViewModel.SelectedReportTranslationField;
            if (!ViewModel.IsFieldSelected(systemField) && !ViewModel.IsFieldSelected(reportField))
            {
                // if neither one is selected, they can't remove a full translation
                MessageBox.Show("Please select either a system field, a report field, or both to remove from the translation.");
            }
            else
            {
                var resp = MessageBox.Show("Are you sure you want to remove translations matching the selected fields?",
                    "Confirm remove all", MessageBoxButton.YesNo, MessageBoxImage.Question);
                if (resp != MessageBoxResult.Yes)
                {
                    return;
                }

                ViewModel.RemoveSystemFieldTranslation(systemField, reportField);
            }
        }

        /// <summary>
        /// Row-level delete: the clicked control's DataContext is the translation to remove, and
        /// the handler does nothing when it is not one.
        /// </summary>
        private void btnDeleteTranslation_Click(object sender, RoutedEventArgs e)
        {
            var order = this.GetTranslationItem(sender);
            if (order == null) return;

            ViewModel.TranslationList.Remove(order);
        }

        /// <summary>
        /// Returns null when the sender is not a Control or its DataContext is some other type; the
        /// other Get...Item helpers below follow the same pattern.
        /// </summary>
        private BulkImportTranslationViewModel GetTranslationItem(object sender)
        {
            if (sender is Control control) return control.DataContext as BulkImportTranslationViewModel;
            return null;
        }
        #endregion
        #region Associations
        private void btnDeleteMapping_Click(object sender, RoutedEventArgs e)
        {
            var order = this.GetMappingItem(sender);
            if (order == null) return;

            ViewModel.AssociationList.Remove(order);
        }

        private BulkImportAssociationViewModel GetMappingItem(object sender)
        {
            if (sender is Control control) return control.DataContext as BulkImportAssociationViewModel;
            return null;
        }

        /// <summary>
        /// The copy is inserted right after the original, so copying the entry at index 3 puts the
        /// copy at index 4.
        /// </summary>
        private void btnDuplicateMapping_Click(object sender, RoutedEventArgs e)
        {
            var order = this.GetMappingItem(sender);
            if (order == null) return;

            var indexPos = ViewModel.AssociationList.IndexOf(order);
            var copy = order.Copy();
            ViewModel.AssociationList.Insert(indexPos + 1, copy);
        }

        /// <summary>
        /// Works in two modes. If the selected report field has a column index, one new unmapped
        /// association for it goes to the top of the list, even when that column is already mapped.
        /// If nothing or the 'none' entry is selected, the user confirms and every column that has
        /// no association yet is added.
        /// </summary>
        private void btnAddNewFieldMapping_Click(object sender, RoutedEventArgs e)
        {
            var reportItem = ViewModel.SelectedMappingField;
            bool isAssociated = reportItem?.ColumnIndex != null;
            if (!isAssociated)
            {
                var resp = MessageBox.Show("Add all missing field mappings?", "Add all mappings", MessageBoxButton.YesNo, MessageBoxImage.Question);
                if (resp != MessageBoxResult.Yes)
                {
                    return;
                }
            }

            if (isAssociated)
            {
                BulkImportAssociationViewModel newItem = new BulkImportAssociationViewModel();
                newItem.ReportField = reportItem;

                ViewModel.AssociationList.Insert(0, newItem);
            }
            else
            {
                // add all missing
                var currentIndex = new HashSet<int>();
                // Collects the column indexes that already have an association; associations with
                // no report field are ignored.
                foreach (var assoc in ViewModel.AssociationList)
                {
                    var colIndex = assoc.ReportField?.ColumnIndex;
                    if (colIndex == null) continue;

                    currentIndex.Add(colIndex.Value);
                }

                // start in reverse order so we're able to skip things that are
                // already added
                var ordReportFields = ViewModel.ReportFieldList.OrderByDescending(item => item.ToString());
                foreach (var reportField in ordReportFields)
                {
                    var colIndex = reportField.ColumnIndex;
                    // skip null columns - can't do 'none' in report
                    if (colIndex == null) continue;

                    // skip columns we've added
                    if (currentIndex.Contains(colIndex.Value)) continue;

                    BulkImportAssociationViewModel newItem = new BulkImportAssociationViewModel();
                    newItem.ReportField = reportField;

                    // always add at top - we've reversed
                    ViewModel.AssociationList.Insert(0, newItem);
                }
            }
        }

        /// <summary>
        /// With a real report field selected, every association whose ReportField equals that
        /// selection (compared with ==) is removed, without a prompt. Otherwise, after
        /// confirmation, every association that has no SystemField is removed.
        /// </summary>
        private void btnRemoveAllFieldMapping_Click(object sender, RoutedEventArgs e)
        {
            var reportItem = ViewModel.SelectedMappingField;
            bool isAssociated = reportItem?.ColumnIndex != null;
            if (!isAssociated)
            {
                var resp = MessageBox.Show("Remove all unassociated field mappings?", "Remove mappings", MessageBoxButton.YesNo, MessageBoxImage.Question);
                if (resp != MessageBoxResult.Yes)
                {
                    return;
                }
            }

            if (isAssociated)
            {
                // The loop runs backward so that RemoveAt does not shift the items that have not
                // been checked yet.
                for (int indexPos = ViewModel.AssociationList.Count - 1; indexPos >= 0; indexPos--)
                {
                    var item = ViewModel.AssociationList[indexPos];
                    if (item.ReportField == reportItem)
                    {
                        ViewModel.AssociationList.RemoveAt(indexPos);
                    }
                }
            }
            else
            {
                for (int indexPos = ViewModel.AssociationList.Count - 1; indexPos >= 0; indexPos--)
                {
                    var item = ViewModel.AssociationList[indexPos];
                    if (item.SystemField == null)
                    {
                        ViewModel.AssociationList.RemoveAt(indexPos);
                    }
                }
            }
        }
        #endregion
        #region Masks
        /// <summary>
        /// A mask can be added from a report field, a system field, or both, but not from neither.
        /// </summary>
        private void btnAddMaskField_Click(object sender, RoutedEventArgs e)
        {
            var reportField = ViewModel.SelectedSourceMaskField;
            var cairsField = ViewModel.SelectedDestinationMaskField;

            if (!ViewModel.IsFieldSelected(cairsField) && !ViewModel.IsFieldSelected(reportField))
            {
                // they must select at least one field on this tree!
                MessageBox.Show("At least one field must be selected to add." +
                    "  Please select either a report field, system field, or both.");
                return;
            }

            ViewModel.AddNewMaskAssoc(reportField, cairsField);
        }

        private BulkImportMaskViewModel GetDestinationMaskItem(object sender)
        {
            if (sender is Control control) return control.DataContext as BulkImportMaskViewModel;
            return null;
        }

        private BulkImportSourceMaskViewModel GetSourceMaskItem(object sender)
        {
            if (sender is Control control) return control.DataContext as BulkImportSourceMaskViewModel;
            return null;
        }

        /// <summary>
        /// When neither mask field is selected, RemoveMatchingMaskAssoc is called with two nulls,
        /// which the prompt presents as clearing every mask. Otherwise the prompt names the
        /// selected fields before only the matching masks are removed.
        /// </summary>
        private void btnRemoveMaskField_Click(object sender, RoutedEventArgs e)
        {
            var reportField = ViewModel.SelectedSourceMaskField;
            var cairsField = ViewModel.SelectedDestinationMaskField;

            if (reportField == null && cairsField == null)
            {
                // there's no fields, remove ALL masks
                var allRespResult = MessageBox.Show("Clear ALL mask fields?",
                    "Are you sure?", MessageBoxButton.YesNo, MessageBoxImage.Warning);

                if (allRespResult == MessageBoxResult.Yes)
                {
                    ViewModel.RemoveMatchingMaskAssoc(reportField, cairsField);
                }

                return;
            }

            // If both fields are selected, for example heading "Amount" and caption "Total", the
            // prompt reads "Clear mask related to report field, Amount, and CAIRS field, Total?".
            string msg = String.Empty;
            if (reportField != null)
            {
                msg = "report field, " + reportField.Heading;
            }
            if (cairsField != null)
            {
                if (!String.IsNullOrEmpty(msg))
                {
                    msg += ", and ";
                }
                msg += "CAIRS field, " + cairsField.Caption;
            }

            var resp = MessageBox.Show("Clear mask related to " + msg + "?",
                "Are you sure?", MessageBoxButton.YesNo, MessageBoxImage.Warning);

            if (resp == MessageBoxResult.Yes)
            {
                ViewModel.RemoveMatchingMaskAssoc(reportField, cairsField);
            }
        }
        #endregion

        /// <summary>
        /// The clicked row's DataContext, read as a BulkImportMaskViewModel, is removed from
        /// MaskAssociationList.
        /// </summary>
        private void btnDeleteMask_Click(object sender, RoutedEventArgs e)
        {
            var order = this.GetDestinationMaskItem(sender);
            ViewModel.MaskAssociationList.Remove(order);
        }

        /// <summary>
        /// As with mappings, the copy goes directly after the original mask entry.
        /// </summary>
        private void btnDuplicateMask_Click(object sender, RoutedEventArgs e)
        {
            var toCopy = this.GetDestinationMaskItem(sender);
            var copy = toCopy.Copy();
            var indexAt = ViewModel.MaskAssociationList.IndexOf(toCopy);
            ViewModel.MaskAssociationList.Insert(indexAt + 1, copy);
        }

        /// <summary>
        /// The drop is completed against AssociationList only when the drop target's DataContext is
        /// an association, so drops elsewhere are left as they are.
        /// </summary>
        private void mappingOption_AfterDragDropEvent(object sender, AfterDragDropEventArgs e)
        {
            var order = this.GetMappingItem(sender);
            if (order == null) return;

            e.CompleteDrop(ViewModel.AssociationList);
        }

        /// <summary>
        /// ListManager shifts the clicked association one place toward the top of AssociationList.
        /// </summary>
        private void mappingOption_MoveUp(object sender, RoutedEventArgs e)
        {
            var assoc = this.GetMappingItem(sender);
            if (assoc == null) return;

            ListManager.MoveItemUp(ViewModel.AssociationList, assoc);
        }

        /// <summary>
        /// The counterpart of MoveUp: the association moves one place toward the end.
        /// </summary>
        private void mappingOption_MoveDown(object sender, RoutedEventArgs e)
        {
            var assoc = this.GetMappingItem(sender);
            if (assoc == null) return;

            ListManager.MoveItemDown(ViewModel.AssociationList, assoc);
        }

        private void btnSaveAll_Click(object sender, RoutedEventArgs e)
        {
            this.MasterModel.Save(true);
        }

        private void btnTemplateCopy_Click(object sender, RoutedEventArgs e)
        {
            this.MasterModel.CopySelectedTemplate();
        }

        private void btnTemplateRename_Click(object sender, RoutedEventArgs e)
        {
            this.MasterModel.RenameSelectedTemplate();
        }

        /// <summary>
        /// Refuses when there is no template or when it is the only matching template. That check
        /// keeps MatchingTemplateList non-empty, so after the removal the first remaining entry can
        /// always be read and made the current Template.
        /// </summary>
        private void btnTemplateDelete_Click(object sender, RoutedEventArgs e)
        {
            var model = this.MasterModel;
            var template = model.Template;
            if (template == null)
            {
                MessageBox.Show("No template currently selected.");
                return;
            }
            if (model.MatchingTemplateList.Count <= 1)
            {
                MessageBox.Show("The last matching template cannot be deleted.");
                return;
            }

            model.MatchingTemplateList.Remove(template);
            model.Template = model.MatchingTemplateList[0];
        }
    }
}
