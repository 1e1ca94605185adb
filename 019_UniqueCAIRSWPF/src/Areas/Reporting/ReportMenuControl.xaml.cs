/*
 * A WPF control that shows a menu of reports for a parent key and report type. It fills the list
 * in one of two ways: a background call through WinController, or directly from a layout's panes.
 * The background path first shows a "Loading ..." message as LoadException, then
 * LoadReportListComplete turns the returned JSON into sorted items. Where an item with the same
 * key already exists, that item is reused. ReportViewState holds the collapse state and pushes it
 * into the view model, while ManageExceptionView switches between the list panel and the message
 * panel. The focus and toggle methods expand a collapsed menu to partial collapse before
 * forwarding to the expanded list.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using Unique.CAIRS.WPF.Element;
using Newtonsoft.Json;
using Unique.CoreBase.Exceptions;
using Unique.Framework.SystemSetting.Data;
using Unique.Meta;
using Unique.Meta.Def;
using Unique.Meta.Report;
using Unique.Meta.Record;
using Unique.Utilities;
using Button = System.Windows.Controls.Button;


namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// Interaction logic for ReportMenuControl.xaml
    /// </summary>
    public partial class ReportMenuControl : System.Windows.Controls.UserControl
    {
        /// <summary>
        /// Backing field for ReportViewState; ManageViewStateVisibility reads it directly, so it
        /// holds the enum's default value until first assigned.
        /// </summary>
        private ReportMenuViewState m_ReportViewState;

        public ReportMenuControl()
        {
            InitializeComponent();

            // The view model lives in DataContext, so XAML bindings and the ViewModel property
            // share one instance.
            ViewModel = new ReportMenuViewModel();
        }

        public ReportMenuViewModel ViewModel
        {
            // Direct cast: a DataContext of another type throws, while null yields null, which
            // ManageViewStateVisibility checks for.
            get { return (ReportMenuViewModel) this.DataContext; }
            set { this.DataContext = value; }
        }

        public void LoadReportList(string p_menuKey, SystemMetadataCategory p_reportType, string p_ReportRecordPrimaryTable = null)
        {
            ViewModel.ExternalIntegrationModel = null;
            ViewModel.ParentKey = p_menuKey;
            ViewModel.ReportType = p_reportType;
            // The loading message is stored as LoadException, so ManageExceptionView hides the
            // list and shows this message until the callback replaces it.
            ViewModel.LoadException = new InformationMessageException("Loading ...");
            this.ManageViewStateVisibility();
            this.ManageExceptionView();
            
            var state = new ModelState(ApplicationData.MetaHelper.ReportListActionKey);
            state.HashTable["ParentCategory"] = this.ViewModel.ReportType;
            state.HashTable["ParentKey"] = this.ViewModel.ParentKey;

            // The table name is sent only when non-empty; null or "" leaves the key out of the
            // request.
            if (!string.IsNullOrEmpty(p_ReportRecordPrimaryTable))
            {
                state.HashTable["CustomReport_ExternalIntegrationRecordTableName"] = p_ReportRecordPrimaryTable;
            }

            // Returns at once; LoadReportListComplete runs when the call finishes and receives the
            // resulting ModelState.
            WinController.TransferControlAsync(ref state, this.LoadReportListComplete);
        }
        
        public void LoadReportList(PackagedLayout layout)
        {
            this.ViewModel.ParentKey = layout?.Layout?.SchemaKey;
            ViewModel.ReportType = SystemMetadataCategory.LayoutModule;
            // This path builds the list in place from the layout's panes with no background call.
            // LoadException is cleared here, so an earlier error or loading message does not hide
            // the list.
            ViewModel.LoadException = null;
            ViewModel.ViewList = null;
            
            // add relevant panes to the report list
            var list = new ObservableCollection<ReportItemViewModel>();
            // Each pane becomes a bare Report with caption, key (taken from MetadataKey) and
            // description; pane order is kept, unlike the background path, which sorts by caption.
            foreach (Pane pane in layout.Layout.Panes)
            {
                var report = new Report();
                report.Caption = pane.Caption;
                report.Key = pane.MetadataKey;
                report.ReportDescription = pane.Description;
                list.Add(ReportItemViewModel.NewForReport(report, this.ViewModel));
            }

            this.ViewModel.ReportList = list;
            this.ManageViewStateVisibility();
            this.ManageExceptionView();
        }

        /// <summary>
        /// Shows exactly one of the two panels: the list when LoadException is null, otherwise the
        /// message or error panel.
        /// </summary>
        private void ManageExceptionView()
        {
            if (ViewModel.LoadException == null)
            {
                cntExpandedReportList.Visibility = Visibility.Visible;
                cntException.Visibility = Visibility.Collapsed;
            }
            else
            {
                cntException.Visibility = Visibility.Visible;
                cntExpandedReportList.Visibility = Visibility.Collapsed;
            }
        }
        
        public bool IsListLoaded
        {
            // On a failed background load ReportList is not replaced, so an earlier list still
            // counts as loaded.
            get => this.ViewModel?.ReportList != null;
        }
        
        /// <summary>
        /// Callback for the background load; on failure it only shows the error.
        /// </summary>
        private void LoadReportListComplete(Object sender, ModelState e)
        {
            // Null on success, which also clears the "Loading ..." message set before the call.
            this.ViewModel.LoadException = e.Exception;
            if (e.Exception == null)
            {
                // Existing items indexed by key; a returned config whose Standard.Key is already
                // present updates that item instead of creating a new one, so the existing
                // instance is kept.
                var currentViews = ViewModel.IndexFavoriteList();
                
                // Expects ReturnValue to be a JSON array string; the cast throws if it holds
                // another type.
                List<FullReportConfig> allFullReportConfigs = JsonConvert.DeserializeObject<List<FullReportConfig>>((string) e.HashTable["ReturnValue"]);
                List<ReportItemViewModel> allItems = new List<ReportItemViewModel>(allFullReportConfigs.Count);
                foreach (FullReportConfig reportConfig in allFullReportConfigs)
                {
                    ReportItemViewModel reportItem;
                    if (currentViews.TryGetValue(reportConfig.Standard.Key, out reportItem))
                    {
                        reportItem.ReportConfig = reportConfig;
                        allItems.Add(reportItem);
                    }
                    else
                    {
                        allItems.Add(ReportItemViewModel.NewForReport(reportConfig));
                    }
                }

                // OrderBy is stable, so items with equal captions keep the order they were
                // returned in.
                IOrderedEnumerable<ReportItemViewModel> ordered = allItems.OrderBy(item => item.Caption);
                ViewModel.ReportList = new ObservableCollection<ReportItemViewModel>(ordered);
            
                // Both calls run only after the new ReportList is assigned.
                ViewModel.TrySetExternalIntegrationSetting(e);
                ViewModel.SetCurrentView();
            }

            // Runs on success and failure alike, so the panel always matches the final
            // LoadException.
            this.ManageExceptionView();
        }

        #region ReportViewChanged

        public event EventHandler<ReportViewStateChangedEventArgs> ReportViewStateChanged;

        public ReportMenuViewState ReportViewState
        {
            get => this.m_ReportViewState;
            set
            {
                // The event fires only on a real change; OldState is captured before the field is
                // overwritten.
                if (this.m_ReportViewState != value)
                {
                    ReportViewStateChangedEventArgs arg = new ReportViewStateChangedEventArgs();
                    arg.OldState = this.m_ReportViewState;
                    arg.NewState = value;
                    this.m_ReportViewState = value;
                    this.ReportViewStateChanged?.Invoke(this, arg);
                }

                // Runs even when the value is unchanged, so assigning the same state re-applies it
                // to the view model.
                ManageViewStateVisibility();
            }
        }

        private void ManageViewStateVisibility()
        {
            if (this.ViewModel == null)
                return;

            ViewModel.ManageViewStateChange(this.m_ReportViewState);
        }

        #endregion

        #region UI Functions

        /// <summary>
        /// Partial goes to full; any other state, including AutoCollapsed, goes to partial.
        /// </summary>
        private void btnTogglePartialCollapse_Click(object sender, RoutedEventArgs e)
        {
            if (this.ReportViewState == ReportMenuViewState.PartialCollapse)
            {
                this.ReportViewState = ReportMenuViewState.FullCollapse;
            }
            else
            {
                this.ReportViewState = ReportMenuViewState.PartialCollapse;
            }
        }

        private void btnToggleFullCollapse_Click(object sender, RoutedEventArgs e)
        {
            // AutoCollapsed is treated like FullCollapse here, so this button expands it to
            // partial.
            if (this.ReportViewState == ReportMenuViewState.FullCollapse || this.ReportViewState == ReportMenuViewState.AutoCollapsed)
            {
                this.ReportViewState = ReportMenuViewState.PartialCollapse;
            }
            else
            {
                this.ReportViewState = ReportMenuViewState.FullCollapse;
            }
        }

        private void chkCollapse_Unchecked(object sender, RoutedEventArgs e)
        {
            // No item is involved, so null is passed with the collapse action.
            ViewModel.ManageReportActionClicked(null, Action.CollapseOff);
        }

        private void chkCollapse_Checked(object sender, RoutedEventArgs e)
        {
            ViewModel.ManageReportActionClicked(null, Action.CollapseOn);
        }

        /// <summary>
        /// Throws if sender is not a FrameworkElement or its DataContext is not a
        /// ReportItemViewModel.
        /// </summary>
        private ReportItemViewModel GetBoundViewItem(object sender)
        {
            ReportItemViewModel item = (ReportItemViewModel)((FrameworkElement)sender).DataContext;
            return item;
        }

        #endregion

        public void FocusOnCustomReportList()
        {
            // A collapsed menu is first expanded to partial collapse so the list is shown before
            // it takes focus; the three methods below follow the same pattern.
            if (this.ViewModel.CollapsedVisibility == Visibility.Visible)
            {
                ReportViewState =  ReportMenuViewState.PartialCollapse;
            }
            
            this.cntExpandedReportList.FocusOnCustomReportList();
        }

        public void ToggleCustomReports()
        {
            if (this.ViewModel.CollapsedVisibility == Visibility.Visible)
            {
                ReportViewState =  ReportMenuViewState.PartialCollapse;
            }
            
            this.cntExpandedReportList.ToggleCustomReports();
        }

        public void FocusOnDefaultViewList()
        {
            if (this.ViewModel.CollapsedVisibility == Visibility.Visible)
            {
                ReportViewState =  ReportMenuViewState.PartialCollapse;
            }
            
            this.cntExpandedReportList.FocusOnDefaultViewList();
        }

        public void ToggleDefaultViews()
        {
            if (this.ViewModel.CollapsedVisibility == Visibility.Visible)
            {
                ReportViewState =  ReportMenuViewState.PartialCollapse;
            }
            
            this.cntExpandedReportList.ToggleDefaultViews();
        }

        public event EventHandler ExcelButtonClicked;
        /// <summary>
        /// Re-raises the expanded list's event with the original sender, so handlers see the inner
        /// control.
        /// </summary>
        private void cntExpandedReportList_ExcelButtonClicked(object sender, EventArgs e)
        {
            this.ExcelButtonClicked?.Invoke(sender, e);
        }
    }

    /// <summary>
    /// Event data carrying a single report item.
    /// </summary>
    public class ReportItemEventArgs : EventArgs
    {
        #region Properties

        public ReportItemViewModel Item { get; set; }

        #endregion

        #region Constructor

        public ReportItemEventArgs()
        {
            // parameterless - do all business logic in region or class of expected use. 
        }

        #endregion
    }
}
