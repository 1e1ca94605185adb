/*
 * Edits one custom report definition held in a CustomReportViewModel that is set as the window's
 * DataContext, and every XAML handler reads or changes that model through DataMenu. ShowNew,
 * ShowExisting, ShowImportFile and ShowForCopy each build a new view model, assign it, then call
 * Show. LoadExistingReport fills a ModelState hash table with request DTOs and keys, passes it by
 * reference to WinController.TransferControl, and reads the results back from the same slots.
 * Saving checks the custom delivery choice, inserts the exported report through a second
 * ModelState, then reports the SaveReport action to the optional callback. ReportActionArgs
 * carries the action and exported configuration to that callback.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using Unique.CAIRS.WPF.Specialized;
using System.Windows.Forms.Integration;
using Unique.Utilities;
using Unique.Meta.Def;
using Unique.Meta.Menu;
using Unique.Meta.Report;
using Unique.Meta.Def.ReportDistribution;
using Unique.CAIRS.WPF.Util;
using Unique.CoreBase.Exceptions;
using Unique.Meta.Util;
using Unique.DTO.Table;
using Unique.CAIRS.WPF.Common;
using Unique.CUtil;
using Unique.DTO.View;
using Unique.CAIRS.WPF.Element.Schedule;
using Unique.DTO.Def;
using SystemMetadataMain = Unique.DTO.Table.SystemMetadataMain;
using SystemMetadataAssociation = Unique.DTO.Table.SystemMetadataAssociation;
using SystemMetadataMenuReportConfiguration = Unique.DTO.View.SystemMetadataMenuReportConfiguration;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// Payload handed to a ReportActionCallback; Report is not stored separately but read from
    /// FullConfig.
    /// </summary>
    public class ReportActionArgs : EventArgs
    {
        public ReportActionArgs() : base()
        {
        }

        /// <summary>
        /// Should be used with the enum constant 'Action.GenerateReport' and 'Action.SaveReport' for actions on reports
        /// </summary>
        public ReportActionArgs(Action p_action, FullReportConfig p_report) : base()
        {
            Action = p_action;
            FullConfig = p_report;
        }

        public Action Action { get; set; }

        /// <summary>
        /// Returns null whenever FullConfig is null, because of the null-conditional access.
        /// </summary>
        public Report Report
        {
            get { return FullConfig?.Standard; }
        }
        public FullReportConfig FullConfig { get; set; }

        public ReportItemViewModel View { get; set; }
        /// <summary>
        /// Settable only from inside this assembly, unlike the other properties.
        /// </summary>
        public ReportMenuViewModel Model { get; internal set; }
        public ExternalIntegrationSet ExternalIntegrationModel { get; set; }

        /// <summary>
        /// MemberwiseClone is a shallow copy, so the clone shares FullConfig, View, Model and
        /// ExternalIntegrationModel with the source; only Action is replaced. Clone() keeps the
        /// current Action, while Clone(Action.SaveReport) keeps every reference and changes just
        /// the action.
        /// </summary>
        public ReportActionArgs Clone(Action? newAction = null)
        {
            var clone = (ReportActionArgs)MemberwiseClone();
            clone.Action = newAction ?? Action;
            return clone;
        }
    }

    /// <summary>
    /// Interaction logic for FrmCustomReport.xaml
    /// </summary>
    public partial class FrmCustomReport : Window
    {
        /// <summary>
        /// Stays null when the parameterless constructor is used; the Generate button is enabled
        /// only when it is set.
        /// </summary>
        private ReportActionCallback GenerateReportCallback;

        /// <summary>
        /// EnableModelessKeyboardInterop lets this WPF window receive keyboard input when it is
        /// shown modelessly from a Windows Forms message loop.
        /// </summary>
        public FrmCustomReport()
        {
            InitializeComponent();
            System.Windows.Forms.Integration.ElementHost.EnableModelessKeyboardInterop(this);
            btnGenerateReport.IsEnabled = false;
        }

        /// <summary>
        /// Chains to the parameterless constructor, then stores the callback and enables Generate
        /// only for a non-null callback.
        /// </summary>
        public FrmCustomReport(ReportActionCallback p_generateReportCallback) : this()
        {
            InitializeComponent();
            System.Windows.Forms.Integration.ElementHost.EnableModelessKeyboardInterop(this);
            GenerateReportCallback = p_generateReportCallback;
            btnGenerateReport.IsEnabled = GenerateReportCallback != null;
        }

        /// <summary>
        /// SelectedView becomes null when ViewList is empty. ShowInMenu is true only for Menu and
        /// ShowOnRecord only for RECORD, so any other category leaves both false, and the show
        /// options are editable only in the Menu case.
        /// </summary>
        public void ShowNew(string parentKey, SystemMetadataCategory reportType, ReportActionArgs e)
        {
            DataMenu = new CustomReportViewModel(parentKey, reportType, cntSchedule, e);
            DataMenu.SelectedView = DataMenu.ViewList.FirstOrDefault();
            DataMenu.ShowInMenu = reportType == SystemMetadataCategory.Menu;
            DataMenu.ShowOnRecord = reportType == SystemMetadataCategory.RECORD;
            DataMenu.EnableShowOptions = DataMenu.ShowInMenu;
            Show();
        }

        /// <summary>
        /// Always opens the stored report under the Menu category. A load failure shows a message
        /// box instead of the window, because Show is reached only after loading succeeds.
        /// </summary>
        public void ShowExisting(SystemMetadataMenuReportConfiguration.DTOBasic dtoView)
        {
            try
            {
                ShowExisting(dtoView.ReportMetaDataKey, dtoView.MenuMetaDataKey, SystemMetadataCategory.Menu);
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Failed to load report.");
            }
        }


        /// <summary>
        /// The menu item text goes through Builder.CleanKey before it is used as the parent key for
        /// the lookup.
        /// </summary>
        public void ShowExisting(Report p_report, string menuItem, SystemMetadataCategory p_reportType)
        {
            try
            {
                ShowExisting(p_report.Key, Builder.CleanKey(menuItem, false), p_reportType);
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Failed to load report.");
            }
        }

        /// <summary>
        /// DataContext is replaced before Show, so the window first appears already bound to the
        /// loaded report.
        /// </summary>
        private void ShowExisting(string reportKey, string menuKey, SystemMetadataCategory p_reportType)
        {
            DataMenu = LoadExistingReport(reportKey, menuKey, p_reportType, true); ;

            Show();
        }

        /// <summary>
        /// Builds the lookup request (the report's main DTO, its association under REPORTS, and the
        /// parent key and category), runs it, and wraps the results in a new view model.
        /// loadScheduleControl is false when the model is only a source for a copy, so cntSchedule
        /// is not given to that temporary model.
        /// </summary>
        private CustomReportViewModel LoadExistingReport(string reportKey, string parentKey, SystemMetadataCategory p_reportType, bool loadScheduleControl)
        {
            var newMetadataMain = new SystemMetadataMain.DTOBasic();
            newMetadataMain.MetadataCategory = (byte)SystemMetadataCategory.Report;
            newMetadataMain.MetadataKey = reportKey;

            var dtoAssociation = new SystemMetadataAssociation.DTOBasic();
            dtoAssociation.ParentCategory = (byte)SystemMetadataCategory.REPORTS;
            dtoAssociation.ChildCategory = newMetadataMain.MetadataCategory;
            dtoAssociation.ChildKey = reportKey;

            var ms = new ModelState("SystemMetadataMain.SELECT");
            ms.HashTable["DTOSingle"] = newMetadataMain;
            var dtoAssociationKey = nameof(SystemMetadataAssociation);
            ms.HashTable[dtoAssociationKey] = dtoAssociation;
            ms.HashTable[nameof(DbMetaDataOperator.SelectDbItemReturningDbItemWithCustomColumns.PropertyValues.ParentKey)] = parentKey;
            ms.HashTable[nameof(DbMetaDataOperator.SelectDbItemReturningDbItemWithCustomColumns.PropertyValues.ParentCategory)] = p_reportType;

            // ms is passed by ref, so every result below is read from the ModelState as it stands
            // after this call.
            WinController.TransferControl(ref ms);

            newMetadataMain = (SystemMetadataMain.DTOBasic)ms.HashTable["DTOSingle"];
            // The association slot changes type across the call: a single DTO goes in and a list
            // of DTOs is read back.
            var dtoAssociations = (List<SystemMetadataAssociation.DTOBasic>)ms.HashTable[dtoAssociationKey];
            var args = new ReportActionArgs();

            // Only listener reports read an external integration definition from the
            // "CustomDTOValue" slot; for other types ExternalIntegrationModel stays null.
            if (p_reportType == SystemMetadataCategory.LISTENER)
            {
                args.ExternalIntegrationModel = new ExternalIntegrationSet();
                args.ExternalIntegrationModel.Metadata = (CustomExternalIntegration)ms.HashTable["CustomDTOValue"];
            }

            // Describes the report's parent (category and key) and is handed to OpenReport
            // together with the loaded main record and associations.
            var dtoMainParent = new SystemMetadataAssociation.DTOBasic();
            dtoMainParent.ParentCategory = (byte)p_reportType;
            dtoMainParent.ParentKey = parentKey;

            var scheduleControl = loadScheduleControl ? cntSchedule : null;
            var newVM = new CustomReportViewModel(parentKey, p_reportType, scheduleControl, args);

            newVM.OpenReport(newMetadataMain, dtoMainParent, dtoAssociations);

            return newVM;
        }

        /// <summary>
        /// Returns without building a model or showing the window when the file dialog yields a
        /// null or empty name. The view model gets null args here, unlike ShowNew.
        /// </summary>
        public void ShowImportFile(string parentKey, SystemMetadataCategory reportType)
        {
            string filename = MetaFileSelector.OpenExistingFile();
            if (string.IsNullOrEmpty(filename))
                return;

            DataMenu = new CustomReportViewModel(parentKey, reportType, cntSchedule, null);
            DataMenu.ImportReport(filename);
            Show();
        }

        #region SelectedFields_WPF Methods

        /// <summary>
        /// Typed view of DataContext; it is null until one of the Show methods assigns a model.
        /// </summary>
        private CustomReportViewModel DataMenu
        {
            get { return (CustomReportViewModel)DataContext; }
            set { DataContext = value; }
        }

        /// <summary>
        /// The row's control carries its DisplayField as DataContext; `as` yields null when the
        /// context is another type.
        /// </summary>
        private DisplayField GetDisplayFieldFromSender(object sender)
        {
            return (sender as Control).DataContext as DisplayField;
        }

        /// <summary>
        /// Row buttons only locate their field and forward it, so ordering and removal rules live
        /// in the view model.
        /// </summary>
        private void displayOption_MoveDown(object sender, RoutedEventArgs e)
        {
            var currentDisplayField = GetDisplayFieldFromSender(sender);
            DataMenu.DisplayMoveDown(currentDisplayField);
        }

        private void displayOption_MoveUp(object sender, RoutedEventArgs e)
        {
            var currentDisplayField = GetDisplayFieldFromSender(sender);
            DataMenu.DisplayMoveUp(currentDisplayField);
        }

        private void displayOption_Delete(object sender, RoutedEventArgs e)
        {
            var currentDisplayField = GetDisplayFieldFromSender(sender);
            DataMenu.DisplayDelete(currentDisplayField);
        }

        private SortField GetSortFieldFromSender(object sender)
        {
            return (sender as Control).DataContext as SortField;
        }

        private void sortOption_MoveDown(object sender, RoutedEventArgs e)
        {
            var currentSortField = GetSortFieldFromSender(sender);
            DataMenu.SortMoveDown(currentSortField);
        }

        private void sortOption_MoveUp(object sender, RoutedEventArgs e)
        {
            var currentSortField = GetSortFieldFromSender(sender);
            DataMenu.SortMoveUp(currentSortField);
        }

        private void sortOption_Delete(object sender, RoutedEventArgs e)
        {
            var currentSortField = GetSortFieldFromSender(sender);
            DataMenu.SortDelete(currentSortField);
        }

        private void searchOption_Delete(object sender, RoutedEventArgs e)
        {
        }
        #endregion

        #region General

        /// <summary>
        /// Returns false only when custom delivery is checked and no delivery option is selected,
        /// after telling the user. An indeterminate (null) IsChecked or standard delivery passes.
        /// Example: custom checked, options [false, false] gives the message and false; options
        /// [false, true] stops at the second item and gives true.
        /// </summary>
        private bool checkedCustomOptions()
        {
            if (optCustomDelivery.IsChecked.HasValue)
            {
                if(optCustomDelivery.IsChecked.Value)
                {
                    bool success = false;
                    foreach (DeliveryOptionModel item in DataMenu.DeliveryOptionList)
                    {
                        if (!item.IsSelected)
                        {
                            continue;
                        }
                        else
                        {
                            success = true;
                            break;
                        }
                    }

                    if (!success)
                    {
                        MessageBox.Show("A custom delivery option must be selected when using custom delivery.");
                        return false;
                    }
                }
            }

            return true;
        }
        /// <summary>
        /// The window is minimized only after the callback returns; any exception leaves it as it
        /// was. UniqueException and InformationMessageException show just their message, while any
        /// other exception shows its full ToString text.
        /// </summary>
        private void btnGenerateReport_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                GenerateReportCallback(this, new ReportActionArgs { Action = Action.GenerateReport, FullConfig = DataMenu.ExportReportConfig(false, false) });
                WindowState = WindowState.Minimized;
            }
            catch (UniqueException ue)
            {
                MessageBox.Show(ue.Message);
            }
            catch(Unique.CoreBase.Exceptions.InformationMessageException ime)
            {
                MessageBox.Show(ime.Message);
            }
            catch (System.Exception ex)
            {
                MessageBox.Show("Failed to generate report: " + ex.ToString());
            }
        }

        /// <summary>
        /// Exports the report and lets the user pick where to save it, with "ReportMetadata" passed
        /// as the suggested name.
        /// </summary>
        private void btnExport_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                var storage = DataMenu.ExportReport(true, false);

                MetaFileSelector.UserTrySaveFile("ReportMetadata", storage);
            }
            catch (UniqueException ue)
            {
                MessageBox.Show(ue.Message);
            }
            catch (Unique.CoreBase.Exceptions.InformationMessageException ime)
            {
                MessageBox.Show(ime.Message);
            }
            catch (System.Exception ex)
            {
                MessageBox.Show("Failed to export report: " + ex.ToString());
            }
        }


        /// <summary>
        /// Loads the source report without the schedule control and then copies it into this
        /// window.
        /// </summary>
        public void ShowForCopy(string reportKey, string menuKey, SystemMetadataCategory p_reportType)
        {
            var newVM = LoadExistingReport(reportKey, menuKey, p_reportType, false);

            ShowForCopy(newVM);
        }

        /// <summary>
        /// The copy gets an empty ReportKey so it keeps none of the source's key, and a prefixed
        /// name, for example "Sales" becomes "Copy of Sales".
        /// </summary>
        public void ShowForCopy(CustomReportViewModel oldReport)
        {
            var newVM = CustomReportViewModel.NewCopy(oldReport, cntSchedule);
            newVM.ImportReport(oldReport, true);

            newVM.ReportKey = string.Empty;
            newVM.ReportName = "Copy of " + newVM.ReportName;
            DataMenu = newVM;
            Show();
        }

        /// <summary>
        /// Opens the copy in a new window that reuses this window's callback; the current window
        /// stays open and unchanged.
        /// </summary>
        private void btnCopyReport_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                FrmCustomReport copyReport = new FrmCustomReport(GenerateReportCallback);
                copyReport.ShowForCopy(DataMenu);
            }
            catch (UniqueException ue)
            {
                MessageBox.Show(ue.Message);
            }
            catch (Unique.CoreBase.Exceptions.InformationMessageException ime)
            {
                MessageBox.Show(ime.Message);
            }
            catch (System.Exception ex)
            {
                MessageBox.Show("Failed to copy report: " + ex.ToString());
            }
        }

        /// <summary>
        /// Removes the distribution member bound to the clicked row from the view model's list.
        /// </summary>
        private void distributionOption_Delete(object sender, RoutedEventArgs e)
        {
            DistributionMember activeMember = GetDistributionMemberFromSender(sender);

            DataMenu.DistributionList.Remove(activeMember);
        }
        #endregion

        #region Result Settings Methods
        private DistributionMember GetDistributionMemberFromSender(object sender)
        {
            return (sender as Control).DataContext as DistributionMember;
        }

        /// <summary>
        /// Setting Handled to true drops the typed text, so input containing any non-digit is
        /// rejected: "12" is accepted, "1a" is refused.
        /// </summary>
        private void txtTopRowCount_PreviewTextInput(object sender, System.Windows.Input.TextCompositionEventArgs e)
        {
            e.Handled = !IsTextAllowed(e.Text);
        }
        /// <summary>
        /// Empty input is allowed. char.IsDigit accepts any Unicode decimal digit, not only 0-9.
        /// </summary>
        private static bool IsTextAllowed(string text)
        {
            if (string.IsNullOrEmpty(text))
                return true;

            foreach (char c in text.ToCharArray())
            {
                if (!char.IsDigit(c))
                    return false;
            }
            return true;
        }
        #endregion



        #region Custom Delivery

        /// <summary>
        /// Switching to standard delivery clears every selected custom delivery option and
        /// re-enables the schedule tab that a custom option may have disabled.
        /// </summary>
        private void optStandardDelivery_Click(object sender, EventArgs e)
        {
            foreach(DeliveryOptionModel item in DataMenu.DeliveryOptionList)
            {
                if(!item.IsSelected)
                {
                    continue;
                }
                else
                    item.IsSelected = false;
            }
            tabSchedule.IsEnabled = true;
        }

        private void optCustomDelivery_Click(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// If the option's required fields are present and the option does not use the report
        /// schedule, the schedule tab is disabled. If they are missing, the view model shows the
        /// error, the option is unchecked again and the tab is re-enabled.
        /// </summary>
        private void lstCustomDelivery_Checked(object sender, EventArgs e)
        {
            var checkBox = GetSelectedDeliveryOptionModel(sender);
            //Check to see if required fields are selected.
            if (DataMenu.AreRequiredFieldsSelected_DeliveryOption(checkBox, CustomReportViewModel.ErrorResult.ShowError))
            {
                if (!checkBox.MetaData.UseReportSchedule)
                {
                    tabSchedule.IsEnabled = false;
                }
            }
            else
            {
                checkBox.IsSelected = false;
                tabSchedule.IsEnabled = true;
            }
        }
        #endregion

        #region ExternalIntegration
        /// <summary>
        /// Unchecks the integration again when its required fields are missing; the view model
        /// shows the error.
        /// </summary>
        private void lstExternalIntegration_Checked(object sender, RoutedEventArgs e)
        {
            var checkBox = GetSelectedExternalIntegrationModel(sender);
            //Check to see if required fields are selected.
            if (!DataMenu.AreRequiredFieldsSelected_ExternalIntegration(checkBox.MetaData, CustomReportViewModel.ErrorResult.ShowError))
            {
                checkBox.IsSelected = false;
            }
        }

        /// <summary>
        /// The integration whose key equals the report's own parent key is re-checked with a
        /// warning. Unchecking any other integration clears that key's errors.
        /// </summary>
        private void lstExternalIntegration_Unchecked(object sender, RoutedEventArgs e)
        {
            var checkBox = GetSelectedExternalIntegrationModel(sender);

            //Ensure that the orginal menu/query/etc is not removed.
            if (string.Equals(checkBox.MetaData.Key, DataMenu.ResolveParentKey()))
            {
                checkBox.IsSelected = true;
                var messageString = "Cannot remove the selected report location, because the report may become inaccessible.";
                MessageBox.Show(messageString, "Unable to remove report location option.", MessageBoxButton.OK, MessageBoxImage.Exclamation);
            }
            else
            {
                DataMenu.RemoveErrorByKey(checkBox.MetaData.Key);
            }
        }

        private DeliveryOptionModel GetSelectedDeliveryOptionModel(object sender)
        {
            return (sender as Control).DataContext as DeliveryOptionModel;
        }
        private ExternalIntegrationModel GetSelectedExternalIntegrationModel(object sender)
        {
            return (sender as Control).DataContext as ExternalIntegrationModel;
        }

        #endregion

        #region Selection/sorting Methods
        /// <summary>
        /// SelectedItem is null when the selection is cleared, and that case is ignored. Otherwise
        /// the field is passed as the display selection with no sort field.
        /// </summary>
        private void GrdDisplay_SelectionChanged(object sender, System.Windows.Controls.SelectionChangedEventArgs e)
        {
            DisplayField actvieField = (DisplayField)grdDisplay.SelectedItem;
            if (actvieField == null) return;
            else
                DataMenu.SetSelectedField(false, actvieField.Field, actvieField, null, null);
        }

        /// <summary>
        /// Same as the display grid, but the field is passed as the sort selection with no display
        /// field.
        /// </summary>
        private void GrdSort_SelectionChanged(object sender, System.Windows.Controls.SelectionChangedEventArgs e)
        {
            SortField activeSortField = (SortField)grdSort.SelectedItem;
            if (activeSortField == null) return;
            else
                DataMenu.SetSelectedField(false, activeSortField.Field, null, activeSortField, null);
        }

        /// <summary>
        /// Each drop completes against its own list, so dragging sort rows reorders SortFieldList
        /// and dragging display rows reorders DisplayFieldList.
        /// </summary>
        private void sortOption_AfterDragDropEvent(object sender, Element.OrderedItemOptionControl.AfterDragDropEventArgs e)
        {
            e.CompleteDrop(DataMenu.SortFieldList);
        }

        private void displayOption_AfterDragDropEvent(object sender, Element.OrderedItemOptionControl.AfterDragDropEventArgs e)
        {
            e.CompleteDrop(DataMenu.DisplayFieldList);
        }
        #endregion

        #region Save Methods

        /// <summary>
        /// Steps run in order: check custom delivery, export, insert, notify, then optionally
        /// close. If the check fails, nothing is saved. If the insert throws, the callback is not
        /// invoked and the window stays open with an error message.
        /// </summary>
        void SaveReport(bool closeAfterSave)
        {
            try
            {
                if (!checkedCustomOptions()) return;

                var storage = DataMenu.ExportReport(true, true);

                var ms = new ModelState("GlobalCustomReport.INSERT");
                ms.HashTable["CustomDTOValue"] = storage;
                ms.HashTable["JSONCustom"] = true;

                WinController.TransferControl(ref ms);

                var reportAction = new ReportActionArgs();
                reportAction.Action = Action.SaveReport;
                reportAction.FullConfig = DataMenu.ExportReportConfig(true, true);
                // The integration set is attached only when the view model has an integration
                // option list.
                if (DataMenu.ExternalIntegrationOptionList != null)
                {
                    reportAction.ExternalIntegrationModel = DataMenu.ExternalIntegrationSet;
                }

                // Unlike Generate, saving works without a callback because the invocation is
                // null-conditional.
                GenerateReportCallback?.Invoke(this, reportAction);

                if (closeAfterSave)
                {
                    Close();
                }
            }
            catch (UniqueException ue)
            {
                MessageBox.Show(ue.Message);
            }
            catch (Unique.CoreBase.Exceptions.InformationMessageException ime)
            {
                MessageBox.Show(ime.Message);
            }
            catch (System.Exception ex)
            {
                MessageBox.Show("Failed to save report: " + ex.ToString());
            }
        }

        /// <summary>
        /// Saves and keeps the window open for further edits.
        /// </summary>
        private void btnSave_Click(object sender, RoutedEventArgs e)
        {
            SaveReport(false);
        }

        /// <summary>
        /// Closes the window only after a save that threw no exception.
        /// </summary>
        private void btnSaveAndClose_Click(object sender, RoutedEventArgs e)
        {
            SaveReport(true);
        }

        #endregion

    }
}
