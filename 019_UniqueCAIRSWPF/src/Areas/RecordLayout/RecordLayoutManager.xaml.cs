/*
 * Lets the user edit a record layout's panes and save or export it. CurrentLayout is also the
 * DataContext, so bindings follow it. SerializeLayout serves both commands: save sends the layout
 * alone through a permission check and an async controller transfer, while export also bundles
 * every loaded report that a pane references and writes a file. Pane commands find their Pane from
 * the sender and reorder or remove it in the layout's Panes list. CurrentPane and the grid's
 * selection keep each other in sync.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Controls;
using Unique.CAIRS.WPF.Areas.Reporting;
using Unique.CAIRS.WPF.Util;
using Unique.CoreBase.Exceptions;
using Unique.Meta.Record;
using Unique.Meta.Report;
using Unique.Utilities;
using Msg = System.Windows.MessageBox;
using UI = System.Windows.Controls;
using System.Windows;
using Unique.Meta.Def;
using System.Collections.Generic;
using Unique.Meta.SystemLibrary;

namespace Unique.CAIRS.WPF.Areas.RecordLayout
{
    /// <summary>
    /// Interaction logic for RecordLayoutManager.xaml
    /// </summary>
    public partial class RecordLayoutManager : UserControl
    {
        /// <summary>
        /// Supplies the loaded report list for export; export refuses to run until IsListLoaded is
        /// true.
        /// </summary>
        public ReportMenuControl ReportControl { get; set; }

        private PackagedLayout m_currentLayout = null;
        public PackagedLayout CurrentLayout
        {
            get
            {
                return this.m_currentLayout;
            }
            // Replacing the layout also replaces the DataContext, so every binding in the view
            // moves to the new layout at once.
            set
            {
                this.m_currentLayout = value;
                this.DataContext = this.m_currentLayout;
            }
        }
    
        public event PropertyChangedEventHandler PropertyChanged;

        public RecordLayoutManager()
        {
            this.InitializeComponent();
        }

        #region save/export layout
        /// <summary>
        /// Saves only the layout, with no reports. A null result means no layout is loaded, so
        /// nothing happens. The permission check runs before the transfer, and the DTO goes in the
        /// state's HashTable under the keys JSONCustom and CustomDTOValue.
        /// </summary>
        private void cmdSaveLayout_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                Meta.Util.MetaJSONStorage dto = SerializeLayout(false);
                if (dto == null)
                    return;

                ModelState state = new ModelState("RecordLayout.INSERT");
                Permission.VerifyActionAllowed(state);

                state.HashTable["JSONCustom"] = true;
                state.HashTable["CustomDTOValue"] = dto;

                // The result comes back asynchronously in AfterSaveLayout, not here.
                WinController.TransferControlAsync(ref state, AfterSaveLayout);
            }
            catch (UniqueException ex)
            {
                Msg.Show(ex.Message);
            }
            catch (InformationMessageException ex)
            {
                Msg.Show(ex.Message);
            }
            catch (Exception ex)
            {
                CAIRS.WPF.Util.Message.ShowError(new Exception("Failed to save configuration metadata file.", ex));
            }
        }

        private void AfterSaveLayout(object sender, ModelState e)
        {
            CAIRS.WPF.Util.Message.ShowError(e, true);
        }

        /// <summary>
        /// Unlike save, export bundles the referenced reports and writes them to a user-chosen file
        /// instead of sending them through the controller.
        /// </summary>
        private void cmdExportLayout_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                Meta.Util.MetaJSONStorage dto = SerializeLayout(true);
                if (dto == null)
                    return;

                MetaFileSelector.UserSaveFile("RecordLayout", dto);
            }
            catch (UniqueException ex)
            {
                Msg.Show(ex.Message);
            }
            catch (InformationMessageException ex)
            {
                Msg.Show(ex.Message);
            }
            catch (Exception ex)
            {
                CAIRS.WPF.Util.Message.ShowError(ex);
                Msg.Show("Failed to save configuration metadata file: " + ex.ToString());
            }
        }

        /// <summary>
        /// Returns null when no layout is loaded. With includeReports it throws
        /// InformationMessageException if the report list has not finished loading, and each
        /// caller's catch shows that message.
        /// </summary>
        private Unique.Meta.Util.MetaJSONStorage SerializeLayout(bool includeReports)
        {
            var packaged = this.CurrentLayout;
            if (packaged == null)
                return null;

            Unique.Meta.Util.MetaJSONStorage dto = packaged.CreateStorage();

            if (includeReports)
            {
                if (this.ReportControl?.IsListLoaded != true)
                {
                    throw new InformationMessageException("Report list is not loaded.  Please try again after the report list has finished loading.");
                }

                // A set, so panes that share a metadata key add their report only once. For
                // example, pane keys A, B, A and a report list A, C add report A alone.
                var reportKeys = new HashSet<string>();
                foreach (var pane in packaged.Layout.Panes)
                {
                    reportKeys.Add(pane.MetadataKey);
                }

                foreach(var reportViewModel in this.ReportControl.ViewModel.ReportList)
                {
                    if (reportKeys.Contains(reportViewModel.Key))
                    {
                        // Each matching report is stored as record-activity metadata under the
                        // layout's record type key.
                        var item = new FullReportConfig();
                        item.Standard = reportViewModel.ReportModel;
                        item.ReportType = SystemMetadataCategory.RecordActivity;
                        item.MenuKey = this.CurrentLayout.RecordTypeKey;
                        ReportLibrary.AddToStorage(item, dto);
                    }
                }
            }

            return dto;
        }
        
        #endregion


        #region pane options
        private void paneOption_MoveDown(object sender, RoutedEventArgs e)
        {
            var pane = GetPaneFromSender(sender);
            ListManager.MoveItemDown<Pane>(this.CurrentLayout.Layout.Panes, pane);
        }
        private void paneOption_MoveUp(object sender, RoutedEventArgs e)
        {
            var pane = GetPaneFromSender(sender);
            ListManager.MoveItemUp<Pane>(this.CurrentLayout.Layout.Panes, pane);
        }
        private void paneOption_Delete(object sender, RoutedEventArgs e)
        {
            var pane = GetPaneFromSender(sender);
            ListManager.RemoveItem<Pane>(this.CurrentLayout.Layout.Panes, pane);
        }

        /// <summary>
        /// Accepts either a Pane itself (as passed from grid selection) or a control whose
        /// DataContext is a Pane. Returns null for anything else.
        /// </summary>
        private Pane GetPaneFromSender(object sender)
        {
            Pane pane = sender as Pane;
            if (pane == null)
            {
                Control src = sender as Control;
                pane = src?.DataContext as Pane;
            }

            return pane;
        }
        #endregion

        private Unique.Meta.Record.Pane m_CurrentPane = null;

        public Unique.Meta.Record.Pane CurrentPane
        {
            get
            {
                return this.m_CurrentPane;
            }
            set
            {
                // The equality check stops a loop. Setting grdData.SelectedItem raises
                // SelectionChanged, which assigns the same pane back here and ends at this check.
                if (this.m_CurrentPane != value)
                {
                    this.m_CurrentPane = value;
                    this.PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(nameof(CurrentPane)));

                    if (this.grdData.SelectedItem != value)
                    {
                        this.grdData.SelectedItem = this.m_CurrentPane;
                    }
                }
            }
        }

        private void grdData_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            // Only a single newly added item changes the current pane. Multi-item additions and
            // pure deselections leave CurrentPane as it is.
            if (e.AddedItems.Count == 1)
            {
                this.CurrentPane = GetPaneFromSender(e.AddedItems[0]);
            }
        }
    }
}
