using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.Linq;
using System.Windows;
using Unique.Bindable;
using Unique.CAIRS.Common;
using Unique.CAIRS.WPF.Areas.Menu;
using Unique.Meta.Def;
using Unique.Meta.Report;
using Unique.Utilities;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// The model of a menu form's report menu: its actions (ActionList), its default views (ViewList),
    /// the global reports of its menu key (ReportList, loaded by ReportMenuControl) and the user's
    /// favorites among them (FavoriteList, kept per menu key by FavoriteViewModel). An item's
    /// IsSelected says whether it is a favorite. Clicks on the lists come back to the host as
    /// ActionClicked (actions) and ReportActionClicked (reports and views).
    /// </summary>
    public class ReportMenuViewModel : SimpleBasePropertyManager
    {
        private string m_ParentKey;
        private SystemMetadataCategory m_ReportType;
        private string m_PrimarySchemaKey;
        private bool m_SupportsCustomReporting;
        private ObservableCollection<ActionItem> m_ActionList;
        private ObservableCollection<ReportItemViewModel> m_ViewList;
        private ObservableCollection<ReportItemViewModel> m_ReportList;
        private ObservableCollection<ReportItemViewModel> m_FavoriteList;
        private bool m_IsFavoriteListCustomized;
        private bool m_IsFavoriteListInitializing;
        private ExternalIntegrationSet m_ExternalIntegrationModel;
        private Exception m_LoadException;
        private bool m_AutoCollapse;
        private Visibility m_CollapsedVisibility = Visibility.Collapsed;
        private Visibility m_ExpandedVisibility = Visibility.Visible;
        private Visibility m_ConfigurationOptionVisibility = Visibility.Visible;
        private Visibility m_ManageReportItemVisibility = Visibility.Collapsed;
        private Visibility m_ManageReportFavoriteVisibility = Visibility.Visible;
        private string m_ControlCaption;
        private bool m_IsReportGroupVisible;
        private string m_CurrentViewKey;

        /// <summary>
        /// Set while the favorite list is being built from storage, so the selections made then are
        /// not stored back as the user's choice.
        /// </summary>
        private bool m_IsLoadingFavorites;

        public ReportMenuViewModel()
        {
            ViewState = new ReportStateViewModel(this);
            m_ActionList = new ObservableCollection<ActionItem>();
            ViewList = new ObservableCollection<ReportItemViewModel>();
        }

        #region Keys

        /// <summary>The menu (or schema) key whose reports, views and favorites this menu shows.</summary>
        public string ParentKey
        {
            get { return m_ParentKey; }
            set { SetPropertyField(ref m_ParentKey, value); }
        }

        /// <summary>The category the reports of ParentKey are listed under.</summary>
        public SystemMetadataCategory ReportType
        {
            get { return m_ReportType; }
            set { SetPropertyField(ref m_ReportType, value); }
        }

        /// <summary>
        /// The schema of the record the menu shows; when set, the host lists the record reports of
        /// this schema instead of the reports of ParentKey.
        /// </summary>
        public string PrimarySchemaKey
        {
            get { return m_PrimarySchemaKey; }
            set { SetPropertyField(ref m_PrimarySchemaKey, value); }
        }

        /// <summary>
        /// True when the menu lists global reports and keeps a favorite list of its own; otherwise the
        /// favorites are simply the menu's views.
        /// </summary>
        public bool SupportsCustomReporting
        {
            get { return m_SupportsCustomReporting; }
            set { SetPropertyField(ref m_SupportsCustomReporting, value); }
        }

        /// <summary>
        /// Put before the menu key under which the favorites are kept, so one menu can keep more
        /// than one favorite list (the set management forms keep a "Primary" list).
        /// </summary>
        public string FavoritePrefixKey { get; set; }

        /// <summary>The key the favorites are kept under instead of ParentKey, when set.</summary>
        public string AlternateKeyForFavorite { get; set; }

        private string FavoriteKey
        {
            get
            {
                string key = string.IsNullOrEmpty(AlternateKeyForFavorite) ? ParentKey : AlternateKeyForFavorite;
                if (key == null) return null;
                if (string.IsNullOrEmpty(FavoritePrefixKey)) return key;
                return FavoritePrefixKey + "." + key;
            }
        }

        #endregion

        #region Settings and visibility

        public NavSettingsViewModel Settings
        {
            get { return NavSettingsViewModel.Instance; }
        }

        /// <summary>Heights, visibility and collapsed state of the favorite, report and default view groups.</summary>
        public ReportStateViewModel ViewState { get; private set; }

        public string ControlCaption
        {
            get { return m_ControlCaption; }
            set { SetPropertyField(ref m_ControlCaption, value); }
        }

        /// <summary>The visibility of the default view group.</summary>
        public Visibility ViewVisibility
        {
            get { return ViewState.GlobalDefaultViewVisibility; }
            set
            {
                if (ViewState.GlobalDefaultViewVisibility == value) return;
                ViewState.GlobalDefaultViewVisibility = value;
                OnPropertyChanged(nameof(ViewVisibility));
            }
        }

        /// <summary>The visibility of the buttons that add, import and configure reports.</summary>
        public Visibility ConfigurationOptionVisibility
        {
            get { return m_ConfigurationOptionVisibility; }
            set { SetPropertyField(ref m_ConfigurationOptionVisibility, value); }
        }

        /// <summary>Visible while the menu is collapsed to its narrow strip.</summary>
        public Visibility CollapsedVisibility
        {
            get { return m_CollapsedVisibility; }
            set { SetPropertyField(ref m_CollapsedVisibility, value); }
        }

        /// <summary>Visible while the menu shows its full lists.</summary>
        public Visibility ExpandedVisibility
        {
            get { return m_ExpandedVisibility; }
            set { SetPropertyField(ref m_ExpandedVisibility, value); }
        }

        /// <summary>The visibility of each report's delete, configure and copy buttons.</summary>
        public Visibility ManageReportItemVisibility
        {
            get { return m_ManageReportItemVisibility; }
            set { SetPropertyField(ref m_ManageReportItemVisibility, value); }
        }

        /// <summary>The visibility of each report's favorite check box (the opposite of ManageReportItemVisibility).</summary>
        public Visibility ManageReportFavoriteVisibility
        {
            get { return m_ManageReportFavoriteVisibility; }
            set { SetPropertyField(ref m_ManageReportFavoriteVisibility, value); }
        }

        /// <summary>True while the host shows the export settings of the report group.</summary>
        public bool IsReportGroupVisible
        {
            get { return m_IsReportGroupVisible; }
            set { SetPropertyField(ref m_IsReportGroupVisible, value); }
        }

        /// <summary>
        /// Whether the menu collapses by itself once a report is picked. A change is passed to the
        /// host (OpenReportMenu when switched on, CloseReportMenu when switched off), which keeps it as
        /// the user's preference.
        /// </summary>
        public bool AutoCollapse
        {
            get { return m_AutoCollapse; }
            set
            {
                if (SetPropertyField(ref m_AutoCollapse, value))
                {
                    OnReportActionClicked(new ReportActionArgs(value ? Action.OpenReportMenu : Action.CloseReportMenu, null));
                }
            }
        }

        /// <summary>Shows the narrow strip or the full lists for the state of the menu control.</summary>
        public void ManageViewStateChange(ReportMenuViewState p_state)
        {
            if (p_state == ReportMenuViewState.PartialCollapse)
            {
                CollapsedVisibility = Visibility.Collapsed;
                ExpandedVisibility = Visibility.Visible;
            }
            else
            {
                CollapsedVisibility = Visibility.Visible;
                ExpandedVisibility = Visibility.Collapsed;
            }
        }

        #endregion

        #region Actions

        public event EventHandler<ActionEventArgs> ActionClicked;

        public ObservableCollection<ActionItem> ActionList
        {
            get { return m_ActionList; }
        }

        /// <summary>
        /// Lists the action; False (and nothing added) when an action with its key is listed already.
        /// </summary>
        public bool AddActionToList(ActionItem p_action)
        {
            if (p_action == null) return false;
            if (m_ActionList.Any(item => item.ActionKey == p_action.ActionKey)) return false;
            m_ActionList.Add(p_action);
            return true;
        }

        public void ResetActions()
        {
            m_ActionList.Clear();
        }

        /// <summary>A null item (nothing picked) is ignored.</summary>
        public void OnActionItemClicked(ActionItem p_action)
        {
            if (p_action == null) return;
            ActionClicked?.Invoke(this, new ActionEventArgs(p_action));
        }

        #endregion

        #region Views

        /// <summary>The menu's default views, in the order the form gave them.</summary>
        public ObservableCollection<ReportItemViewModel> ViewList
        {
            get { return m_ViewList; }
            set
            {
                if (SetPropertyField(ref m_ViewList, value)) TrackItems(value);
            }
        }

        /// <summary>
        /// Lists a view of the menu; a favorite view of the same key (from IndexFavoriteList) is
        /// listed itself, so it shows as a favorite. A key listed already is not listed twice.
        /// </summary>
        public void AddViewToList(string p_key, string p_caption, Dictionary<string, ReportItemViewModel> p_favorites)
        {
            if (p_key == null) return;
            if (ViewList == null) ViewList = new ObservableCollection<ReportItemViewModel>();
            if (ViewList.Any(item => item.Key == p_key)) return;

            ReportItemViewModel view;
            if (p_favorites != null && p_favorites.TryGetValue(p_key, out view) && !view.IsReport)
            {
                view.Caption = p_caption;
            }
            else
            {
                view = ReportItemViewModel.NewForView(new KeyValuePair<string, string>(p_key, p_caption));
            }
            ViewList.Add(view);
            TrackItem(view);
        }

        public void ResetViews()
        {
            ViewList = new ObservableCollection<ReportItemViewModel>();
        }

        /// <summary>The key of the view (or report) shown last.</summary>
        public string CurrentViewKey
        {
            get { return m_CurrentViewKey; }
            private set { SetPropertyField(ref m_CurrentViewKey, value); }
        }

        /// <summary>Marks the item of the current view active in every list, and no other.</summary>
        public void SetCurrentView()
        {
            foreach (ReportItemViewModel item in AllItems())
            {
                item.IsActive = (m_CurrentViewKey != null && item.Key == m_CurrentViewKey);
            }
        }

        /// <summary>
        /// Makes the view of the key the current one and asks the host to show it (GenerateView).
        /// </summary>
        public void SetCurrentView(string p_viewKey)
        {
            if (p_viewKey == null) return;
            ReportItemViewModel view = AllItems().FirstOrDefault(item => !item.IsReport && item.Key == p_viewKey)
                ?? ReportItemViewModel.NewForView(new KeyValuePair<string, string>(p_viewKey, p_viewKey));
            ReportActionArgs args = new ReportActionArgs(Action.GenerateView, null);
            args.View = view;
            OnReportActionClicked(args);
        }

        private IEnumerable<ReportItemViewModel> AllItems()
        {
            IEnumerable<ReportItemViewModel> all = Enumerable.Empty<ReportItemViewModel>();
            if (ViewList != null) all = all.Concat(ViewList);
            if (ReportList != null) all = all.Concat(ReportList);
            if (FavoriteList != null) all = all.Concat(FavoriteList);
            return all.Where(item => item != null).Distinct();
        }

        #endregion

        #region Reports

        public event ReportActionCallback ReportActionClicked;

        /// <summary>Raised when a report list load brought the external integration settings of the menu.</summary>
        public event EventHandler ExternalIntegrationMetadataLoaded;

        /// <summary>The global reports of ParentKey, by caption.</summary>
        public ObservableCollection<ReportItemViewModel> ReportList
        {
            get { return m_ReportList; }
            set
            {
                if (SetPropertyField(ref m_ReportList, value))
                {
                    TrackItems(value);
                    SetCurrentView();
                }
            }
        }

        /// <summary>The error of the last report list load, or the "Loading" message while it runs.</summary>
        public Exception LoadException
        {
            get { return m_LoadException; }
            set { SetPropertyField(ref m_LoadException, value); }
        }

        /// <summary>The external integration settings of the menu (lists of the External Integration category).</summary>
        public ExternalIntegrationSet ExternalIntegrationModel
        {
            get { return m_ExternalIntegrationModel; }
            set { SetPropertyField(ref m_ExternalIntegrationModel, value); }
        }

        /// <summary>
        /// Takes the external integration settings a report list load returned
        /// ("CustomReport_ExternalIntegrationModel", which the server fills for External Integration
        /// lists). False when the load returned none.
        /// </summary>
        public bool TrySetExternalIntegrationSetting(ModelState p_state)
        {
            ExternalIntegrationSet integration = p_state?.HashTable["CustomReport_ExternalIntegrationModel"] as ExternalIntegrationSet;
            ExternalIntegrationModel = integration;
            if (integration == null) return false;
            ExternalIntegrationMetadataLoaded?.Invoke(this, EventArgs.Empty);
            return true;
        }

        /// <summary>
        /// A click on a report or a menu button. The menu's own requests become the host's
        /// (AddReport: CreateCustomReport, ImportReport: ImportCustomReport, ManageReport:
        /// EditCustomReport, CopyReport: CopyCustomReport); CollapseOn/Off switch AutoCollapse; a
        /// deleted report (already removed on the server) leaves the lists and the favorites. The
        /// others go to the host as they are, with the item's report and the item as View.
        /// </summary>
        public void ManageReportActionClicked(ReportItemViewModel p_item, Action p_action)
        {
            Action hostAction = p_action;
            switch (p_action)
            {
                case Action.CollapseOn:
                    AutoCollapse = true;
                    return;
                case Action.CollapseOff:
                    AutoCollapse = false;
                    return;
                case Action.AddReport:
                    hostAction = Action.CreateCustomReport;
                    break;
                case Action.ImportReport:
                    hostAction = Action.ImportCustomReport;
                    break;
                case Action.ManageReport:
                    hostAction = Action.EditCustomReport;
                    break;
                case Action.CopyReport:
                    hostAction = Action.CopyCustomReport;
                    break;
                case Action.DeleteReport:
                    RemoveDeletedReport(p_item);
                    break;
            }

            ReportActionArgs args = new ReportActionArgs(hostAction, p_item?.ReportConfig);
            args.View = p_item;
            args.ExternalIntegrationModel = ExternalIntegrationModel;
            OnReportActionClicked(args);
        }

        /// <summary>
        /// Passes the request to the host (ReportActionClicked). A view or report that is run becomes
        /// the current one.
        /// </summary>
        public void OnReportActionClicked(ReportActionArgs p_args)
        {
            if (p_args == null) return;
            p_args.Model = this;
            if (p_args.Action == Action.GenerateView || p_args.Action == Action.GenerateReport)
            {
                string key = p_args.View?.Key ?? p_args.Report?.Key;
                if (key != null)
                {
                    CurrentViewKey = key;
                    SetCurrentView();
                }
            }
            ReportActionClicked?.Invoke(this, p_args);
        }

        private void RemoveDeletedReport(ReportItemViewModel p_item)
        {
            if (p_item == null) return;
            p_item.IsSelected = false;
            ReportList?.Remove(p_item);
            FavoriteList?.Remove(p_item);
        }

        #endregion

        #region Favorites

        /// <summary>The user's favorite reports and views of the menu, in the user's order.</summary>
        public ObservableCollection<ReportItemViewModel> FavoriteList
        {
            get { return m_FavoriteList; }
            set
            {
                ObservableCollection<ReportItemViewModel> old = m_FavoriteList;
                if (SetPropertyField(ref m_FavoriteList, value))
                {
                    if (old != null) old.CollectionChanged -= FavoriteList_CollectionChanged;
                    if (value != null) value.CollectionChanged += FavoriteList_CollectionChanged;
                    TrackItems(value);
                }
            }
        }

        /// <summary>True when the user stored a favorite list of their own for the menu.</summary>
        public bool IsFavoriteListCustomized
        {
            get { return m_IsFavoriteListCustomized; }
            private set { SetPropertyField(ref m_IsFavoriteListCustomized, value); }
        }

        /// <summary>
        /// Set by the host while it selects the default favorites (every view of a menu with no stored
        /// list); the selections made then are not stored as the user's choice.
        /// </summary>
        public bool IsFavoriteListInitializing
        {
            get { return m_IsFavoriteListInitializing; }
            set { SetPropertyField(ref m_IsFavoriteListInitializing, value); }
        }

        /// <summary>
        /// Reads the user's favorites of the menu. A favorite listed already (a view or a loaded
        /// report of the same key) is used itself; the others get their report when the report list
        /// loads (ReportMenuControl reuses them through IndexFavoriteList).
        /// </summary>
        public void LoadFavoriteList()
        {
            FavoriteViewModel stored = FavoriteViewModel.Load(FavoriteKey);
            Dictionary<string, ReportItemViewModel> listed = new Dictionary<string, ReportItemViewModel>();
            foreach (ReportItemViewModel item in AllItems())
            {
                if (item.Key != null && !listed.ContainsKey(item.Key)) listed.Add(item.Key, item);
            }

            m_IsLoadingFavorites = true;
            try
            {
                ObservableCollection<ReportItemViewModel> favorites = new ObservableCollection<ReportItemViewModel>();
                if (stored != null)
                {
                    foreach (FavoriteViewModel.FavoriteViewItem storedItem in stored.List)
                    {
                        if (storedItem?.Key == null) continue;
                        if (favorites.Any(item => item.Key == storedItem.Key)) continue;
                        ReportItemViewModel favorite;
                        if (!listed.TryGetValue(storedItem.Key, out favorite) || favorite.IsReport != storedItem.IsReport)
                        {
                            favorite = ReportItemViewModel.NewForModel(storedItem);
                        }
                        favorite.IsSelected = true;
                        favorites.Add(favorite);
                    }
                }
                foreach (ReportItemViewModel item in listed.Values)
                {
                    if (!favorites.Contains(item)) item.IsSelected = false;
                }
                FavoriteList = favorites;
                IsFavoriteListCustomized = (stored != null);
            }
            finally
            {
                m_IsLoadingFavorites = false;
            }
        }

        /// <summary>The favorites by key (empty before LoadFavoriteList).</summary>
        public Dictionary<string, ReportItemViewModel> IndexFavoriteList()
        {
            Dictionary<string, ReportItemViewModel> index = new Dictionary<string, ReportItemViewModel>();
            if (FavoriteList == null) return index;
            foreach (ReportItemViewModel item in FavoriteList)
            {
                if (item?.Key == null || index.ContainsKey(item.Key)) continue;
                index.Add(item.Key, item);
            }
            return index;
        }

        /// <summary>Whether the favorite list is the menu's own (and not simply its view list).</summary>
        private bool KeepsOwnFavorites
        {
            get { return FavoriteList != null && !ReferenceEquals(FavoriteList, ViewList); }
        }

        private void TrackItems(IEnumerable<ReportItemViewModel> p_items)
        {
            if (p_items == null) return;
            foreach (ReportItemViewModel item in p_items) TrackItem(item);
        }

        private void TrackItem(ReportItemViewModel p_item)
        {
            if (p_item == null) return;
            p_item.IsSelectedChanged -= Item_IsSelectedChanged;
            p_item.IsSelectedChanged += Item_IsSelectedChanged;
        }

        /// <summary>
        /// Selecting an item makes it a favorite (at the end of the list); unselecting removes it. The
        /// first choice of a menu whose favorites were never read reads them first.
        /// </summary>
        private void Item_IsSelectedChanged(object sender, EventArgs e)
        {
            if (m_IsLoadingFavorites) return;
            ReportItemViewModel item = sender as ReportItemViewModel;
            if (item == null) return;
            if (FavoriteList == null)
            {
                bool selected = item.IsSelected;
                LoadFavoriteList();
                // Reading the favorites set the item as stored; the user's choice is applied again.
                item.IsSelected = selected;
                return;
            }
            if (!KeepsOwnFavorites) return;
            if (item.IsSelected)
            {
                if (!FavoriteList.Contains(item)) FavoriteList.Add(item);
            }
            else
            {
                FavoriteList.Remove(item);
            }
        }

        /// <summary>An added, removed or moved favorite is stored, unless the host is selecting the defaults.</summary>
        private void FavoriteList_CollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            if (e.NewItems != null)
            {
                foreach (ReportItemViewModel item in e.NewItems) TrackItem(item);
            }
            if (m_IsLoadingFavorites || m_IsFavoriteListInitializing || !KeepsOwnFavorites) return;
            SaveFavoriteList();
        }

        private void SaveFavoriteList()
        {
            string key = FavoriteKey;
            if (key == null) return;
            FavoriteViewModel model = new FavoriteViewModel(key);
            foreach (ReportItemViewModel item in FavoriteList)
            {
                model.List.Add(new FavoriteViewModel.FavoriteViewItem { Key = item.Key, Caption = item.Caption, IsReport = item.IsReport });
            }
            if (model.Save()) IsFavoriteListCustomized = true;
        }

        #endregion
    }
}
