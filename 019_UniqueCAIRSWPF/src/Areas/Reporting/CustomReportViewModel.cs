/*
 * Backs a report designer screen. The user picks a data view, includes tables from a source tree,
 * and moves available fields into display, sort and search lists; the class turns that state into
 * a Report configuration and JSON storage, or rebuilds the state from one. Selecting a view builds
 * SourceList, and each included tree item adds its fields to AvailableSourceList through the
 * IncludedSource map. Display and sort changes go to AnyItemsChanged, which refreshes selection
 * state and required-field errors; m_inInitialize suppresses that work during bulk setup, and one
 * explicit call follows. Delivery and integration options arrive by asynchronous metadata loads
 * and are matched against remembered selected keys.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using Unique.CAIRS.WPF.Element.DesignGrid;
using Unique.CAIRS.WPF.Element.Schedule;
using Unique.CAIRS.WPF.Util;
using Unique.CoreBase.Root.Interfaces;
using Unique.DTO.Table.SystemMetadataMain;
using Unique.Framework.Scheduling.Model;
using Unique.Framework.SystemSetting.Data;
using Unique.Meta;
using Unique.Meta.DBSchema;
using Unique.Meta.Def;
using Unique.Meta.Menu;
using Unique.Meta.Report;
using Unique.Meta.Report.ViewModel;
using Unique.Meta.SystemLibrary;
using Unique.Meta.Util;
using Unique.Model;
using Unique.Utilities;

namespace Unique.CAIRS.WPF.Areas.Reporting
{

    /// <summary>
    /// Extends BaseSearchViewModel, from which it inherits the search group list, the base
    /// AnyItemsChanged and SetSelectedField handling, and the override destination. This class adds
    /// source management, field validation and the import/export round trip. An instance is either
    /// unbound, from the default constructor, or bound to exactly one parent: a menu item, a record
    /// schema or an external integration set, chosen by ReportType.
    /// </summary>
    public class CustomReportViewModel : BaseSearchViewModel
    {
        /// <summary>
        /// Chooses what AreRequiredFieldsSelected does when required data is missing. ShowError
        /// opens a message box, AddToErrorList stores or replaces one ErrorList entry keyed by the
        /// metadata key, and ThrowException raises a UniqueException. DoNothing only makes the
        /// check return false.
        /// </summary>
        public enum ErrorResult { ShowError, AddToErrorList, DoNothing, ThrowException }

        /// <summary>
        /// Supplies the destination names that SetSelectedField and AddSelectedAvailableItem
        /// compare against the selected tab's header text, which decides whether a field goes to
        /// the display, search or sort list.
        /// </summary>
        readonly CustomReportDestination Destination = new CustomReportDestination();

        /// <summary>
        /// Creates an unbound designer with no schedule control. ReportType stays System and
        /// ViewList stays null, and ResolveDefaultViewList and ResolveParentKey throw for that
        /// type, so a parent and type must be set before either of them runs.
        /// </summary>
        public CustomReportViewModel() { InitDefaultProperties(null); }

        /// <summary>
        /// new report
        /// </summary>
        public CustomReportViewModel(string parentKey, SystemMetadataCategory p_reportType, ScheduleControl p_ScheduleControl, ReportActionArgs e)
        {
            // Defaults come first so the setters below already find their collections. ViewList is
            // resolved last because ResolveDefaultViewList reads the parent that the matching
            // branch assigns.
            InitDefaultProperties(p_ScheduleControl);

            ReportType = p_reportType;
            if (ReportType == SystemMetadataCategory.Menu)
            {
                MenuItem = ApplicationData.GetMenuItem(parentKey);
            }
            else if (ReportType == SystemMetadataCategory.Schema)
            {
                RecordSchema = ApplicationData.GetSchemaItem(parentKey);
            }
            else if (ReportType == SystemMetadataCategory.ExternalIntegration)
            {
                // An integration report has no key to look up; its parent is the integration set
                // carried in the action arguments, and ResolveParentKey and ResolveDefaultViewList
                // read that set later.
                if (e.ExternalIntegrationModel == null) { throw new ApplicationException("External Integration reports require related metadata."); }
                ExternalIntegrationSet = e.ExternalIntegrationModel;
            }
            else
            {
                throw new ApplicationException("Invalid report type, " + ReportType);
            }
            ViewList = ResolveDefaultViewList();
        }

        /// <summary>
        /// Builds the data views offered for the report's parent. For a menu, the menu's views are
        /// copied and, when the menu has a primary table, an entry for that table is put first. A
        /// schema parent gets that single entry for its own key. For an integration, a given
        /// rootSource yields only its own entry. Otherwise each input definition that is neither a
        /// parent filter nor excluded from the UI filter becomes a view named after its dropdown
        /// table.
        /// </summary>
        List<MenuView> ResolveDefaultViewList(SingleSource rootSource = null)
        {
            if (ReportType == SystemMetadataCategory.Menu)
            {
                var lst = new List<MenuView>(MenuItem.ViewList); // Rebuild because need to insert record
                if (!string.IsNullOrEmpty(MenuItem.PrimaryTableSchemaKey))
                {
                    var v = new MenuView();
                    v.SchemaKey = MenuItem.PrimaryTableSchemaKey;
                    v.ViewName = "(Primary Data Source)";
                    lst.Insert(0, v);
                }
                return lst;
            }
            else if (ReportType == SystemMetadataCategory.Schema)
            {
                var lst = new List<MenuView>(1);
                var v = new MenuView();
                v.SchemaKey = RecordSchema.Key;
                v.ViewName = "(Primary Data Source)";
                lst.Insert(0, v);
                return lst;
            }
            else if (ReportType == SystemMetadataCategory.ExternalIntegration)
            {
                var lst = new List<MenuView>();

                // An import passes the report's root source, so an imported integration report is
                // offered only the view it was built on, which Import_SelectView then matches by
                // schema key.
                if (rootSource != null)
                {
                    var v = new MenuView();
                    v.SchemaKey = rootSource.SchemaKey;
                    v.ViewName = "(Primary Data Source)";
                    lst.Insert(0, v);
                }
                else if (ExternalIntegrationSet != null)
                {
                    foreach (var iDef in ExternalIntegrationSet.Metadata.Standard.InputDefinitionList)
                    {
                        if (iDef.IsParentFilter) { continue; }
                        if (iDef.ExcludeFromUIFilter) { continue; }
                        var v = new MenuView();
                        v.SchemaKey = iDef.DropdownTableName;
                        v.ViewName = iDef.DropdownTableName.FormatVariableNameForDisplay();
                        lst.Add(v);
                    }
                }

                return lst;
            }
            else
            {
                throw new ApplicationException("Invalid report type, " + ReportType);
            }
        }

        /// <summary>
        /// Resets every collection and option to the state of a new report. The body runs with
        /// m_inInitialize set, so collection events raised while the lists are created skip the
        /// work in AnyItemsChanged; the single call after the finally block then runs that work
        /// once on the finished state. The finally clears the flag even if a step throws, because
        /// otherwise every later edit would skip the refresh.
        /// </summary>
        private void InitDefaultProperties(ScheduleControl p_ScheduleControl)
        {
            m_inInitialize = true;
            try
            {
                m_LimitBySiteIfNeeded = true;

                m_ExternalReportIntegrationVisibility = Visibility.Collapsed;

                if (p_ScheduleControl != null)
                {
                    ScheduleControl = p_ScheduleControl;
                    // A passed schedule control is switched to a blank schedule. OpenReport later
                    // shows a stored schedule on it when the opened report carries one.
                    ScheduleControl.ShowNewSchedule();
                }

                DistributeToMenu = true;
                InitAvailableSourceList();
                ErrorList = new ObservableCollection<GoodBadItemModel>();

                Display = new DisplaySet();
                // Display has to exist before this subscription and before AnyItemsChanged,
                // because DisplayFieldList reads Display.Columns directly.
                Display.ColumnsChanged += DisplayFieldList_CollectionChanged;

                PivotSetup = new AdvancedPivotSetup();

                SortFieldList = new ObservableCollection<SortField>();
                // Any add, remove or move in the sort list reruns AnyItemsChanged, just as column
                // changes in Display do.
                SortFieldList.CollectionChanged += SortFieldList_CollectionChanged;

                InitSearchGroupIfNeeded();

                InitDistributionList();
                LoadDeliveryOptionsAsync(); // Must be before AnyItemsChanged
                LoadExternalIntegrationAsync();  // Must be before AnyItemsChanged
                Preferences = ReportBuilderPreference.Load();

                ReportTemplate = new MainModel();
            }
            finally
            {
                m_inInitialize = false;
            }

            AnyItemsChanged();
        }

        /// <summary>
        /// Sort and display collection changes both go to AnyItemsChanged, which does its designer
        /// work only outside initialization.
        /// </summary>
        private void SortFieldList_CollectionChanged(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            AnyItemsChanged();
        }

        private void DisplayFieldList_CollectionChanged(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            AnyItemsChanged();
        }

        /// <summary>
        /// Runs the base handling on every call, but the designer-specific updates run only outside
        /// initialization. They lock source selection once any field is used, recheck the primary
        /// integration's required fields into ErrorList, and refresh the IsSelected marks on the
        /// available fields.
        /// </summary>
        public override void AnyItemsChanged()
        {
            base.AnyItemsChanged();

            if (m_inInitialize) return;
            UpdateSourceSelectionEnabled();
            ValidatePrimaryExternalIntegration(ErrorResult.AddToErrorList);
            UpdateFieldIsSelected();
        }

        /// <summary>
        /// Marks each field of each included source as selected exactly when it appears in the
        /// display, sort or search lists. Membership is a lookup in the set from GetSelectedFields,
        /// so a field used in several lists is marked once, without scanning each list per field.
        /// </summary>
        private void UpdateFieldIsSelected()
        {
            var lst = GetSelectedFields();
            foreach (var src in AvailableSourceList)
            {
                foreach (var f in src.FieldList.Original)
                {
                    f.IsSelected = lst.Contains(f);
                }
            }
        }

        private void UpdateSourceSelectionEnabled()
        {
            bool hasItems = HasAnyItems();
            SourceSelectionEnabled = !hasItems;
        }

        /// <summary>
        /// True when the display or sort list has an entry or the first search group reports items.
        /// Each list is null-checked because this can run before all of them exist.
        /// SourceSelectionEnabled is set to the opposite value, so the view and source tree can be
        /// changed only while the report uses no fields.
        /// </summary>
        private bool HasAnyItems()
        {
            bool hasItems = false;
            if (Display != null)
            {
                hasItems = hasItems || DisplayFieldList.Any();
            }

            if (SortFieldList != null)
            {
                hasItems = hasItems || SortFieldList.Any();
            }

            if (SearchGroupList != null && SearchGroupList.Any())
            {
                hasItems = hasItems || SearchGroupList.First().HasItems();
            }
            return hasItems;
        }

        /// <summary>
        /// Collects the AvailableField behind every display, sort and search entry into one set.
        /// Only the first search group is walked, recursively through its nested groups, and a
        /// field used in several places appears once.
        /// </summary>
        private HashSet<AvailableField> GetSelectedFields()
        {
            var result = new HashSet<AvailableField>();
            foreach (var fld in DisplayFieldList)
            {
                result.Add(fld.Field);
            }

            foreach (var fld in SortFieldList)
            {
                result.Add(fld.Field);
            }

            if (SearchGroupList.Any())
            {
                GetSelectedFields_SearchGroup(SearchGroupList.First(), result);
            }
            return result;
        }

        /// <summary>
        /// Depth-first walk: adds the group's own items, then recurses into each subgroup, so
        /// fields at any nesting depth are collected. A null group ends that branch.
        /// </summary>
        private void GetSelectedFields_SearchGroup(ReportSearchGroup group, HashSet<AvailableField> result)
        {
            if (group == null) return;

            foreach (var fld in group.Items)
            {
                result.Add(fld.Field);
            }

            foreach (var g in group.Groups)
            {
                GetSelectedFields_SearchGroup(g, result);
            }
        }

        /// <summary>
        /// Returns the schema keys of every table the selected fields depend on, including the
        /// ancestors of each field's table. Example: one display field from table C, whose tree
        /// item sits under B, which sits under the root A, yields {C, B, A}.
        /// AreRequiredFieldsSelected checks required tables against this set.
        /// </summary>
        private HashSet<string> GetAllSources()
        {
            var lst = GetSelectedFields();
            var result = new HashSet<string>();
            foreach (var fld in lst)
            {
                GetAllSources_AddField(fld, result);
            }
            return result;
        }

        private void GetAllSources_AddField(AvailableField field, HashSet<string> result)
        {
            // Walks from the field's tree item up through Parent to the root. A field whose Source
            // is null contributes no key.
            for (var src = field.Source?.Source; src != null; src = src.Parent)
            {
                result.Add(src.SchemaKey);
            }
        }

        bool m_SourceSelectionEnabled = false;
        public bool SourceSelectionEnabled
        {
            get { return m_SourceSelectionEnabled; }
            set { SetPropertyField(ref m_SourceSelectionEnabled, value, "SourceSelectionEnabled"); }
        }


        public ReportBuilderPreference Preferences { get; set; }

        /// <summary>
        /// Set only when the constructor receives a schedule control. ExportReportConfig reads the
        /// schedule from it when present and otherwise falls back to MetaSchedule.
        /// </summary>
        private ScheduleControl ScheduleControl { get; set; }
        /// <summary>
        /// Schedule restored from an opened report's custom data; export uses it only when there is
        /// no ScheduleControl.
        /// </summary>
        private Unique.Framework.Scheduling.Model.ScheduleModel MetaSchedule { get; set; }

        string m_reportName = null;
        public string ReportName
        {
            get { return m_reportName; }
            // Trims surrounding spaces before storing, so "  Sales  " becomes "Sales" and a name
            // of only spaces becomes an empty string, which GetReportConfiguration treats as no
            // name. Null and empty values are stored as given.
            set
            {
                if (!string.IsNullOrEmpty(value))
                {
                    value = value.Trim();
                }

                SetPropertyField(ref m_reportName, value, "ReportName");
            }
        }

        string m_reportDescription = null;
        public string ReportDescription
        {
            get { return m_reportDescription; }
            set { SetPropertyField(ref m_reportDescription, value, "ReportDescription"); }
        }

        /// <summary>
        /// Empty for a new report. GetReportConfiguration creates it from the name on the first
        /// call that has a name and reuses it afterwards; copying another report clears it so that
        /// a fresh key is made.
        /// </summary>
        public string ReportKey { get; set; }

        bool m_AllowReportEditing = false;
        public bool AllowReportEditing
        {
            get { return m_AllowReportEditing; }
            set { SetPropertyField(ref m_AllowReportEditing, value, "AllowReportEditing"); }
        }

        bool m_DistributeToEmail = false;
        public bool DistributeToEmail
        {
            get { return m_DistributeToEmail; }
            set { SetPropertyField(ref m_DistributeToEmail, value, "DistributeToEmail"); }
        }

        bool m_DistributeToFolder = false;
        public bool DistributeToFolder
        {
            get { return m_DistributeToFolder; }
            set { SetPropertyField(ref m_DistributeToFolder, value, "DistributeToFolder"); }
        }

        bool m_DistributeToDashboard = false;
        public bool DistributeToDashboard
        {
            get { return m_DistributeToDashboard; }
            set { SetPropertyField(ref m_DistributeToDashboard, value, "DistributeToDashboard"); }
        }

        bool m_DistributeToMenu = false;
        public bool DistributeToMenu
        {
            get { return m_DistributeToMenu; }
            set { SetPropertyField(ref m_DistributeToMenu, value, "DistributeToMenu"); }
        }

        bool? m_ShowInMenu = null;
        /// <summary>
        /// A null backing field reads as true, so a new report shows in both places. Turning this
        /// off while ShowOnRecord is off switches ShowOnRecord back on, and ShowOnRecord applies
        /// the mirror rule, so through these setters the two are never both false. The early return
        /// on true ends the chain, since each setter reaches the other only when set to false.
        /// </summary>
        public bool ShowInMenu
        {
            get { return m_ShowInMenu ?? true; }
            set
            {
                if (SetPropertyField(ref m_ShowInMenu, value, "ShowInMenu"))
                {
                    if (value) return; // ShowInMenu set to true
                    if (!ShowOnRecord) ShowOnRecord = true; // Both options cannot me off
                }
            }
        }

        bool? m_ShowOnRecord = null;
        /// <summary>
        /// Mirror of ShowInMenu: reads as true while unset, and switching it off forces ShowInMenu
        /// on if that is off.
        /// </summary>
        public bool ShowOnRecord
        {
            get { return m_ShowOnRecord ?? true; }
            set
            {
                if (SetPropertyField(ref m_ShowOnRecord, value, "ShowOnRecord"))
                {
                    if (value) return; // ShowOnRecord set to true
                    if (!ShowInMenu) ShowInMenu = true; // Both options cannot me off
                }
            }
        }

        bool m_EnableShowOptions = false;
        public bool EnableShowOptions
        {
            get { return m_EnableShowOptions; }
            set { SetPropertyField(ref m_EnableShowOptions, value, "EnableShowOptions"); }
        }

        bool m_StablePaging = false;
        public bool StablePaging
        {
            get { return m_StablePaging; }
            set { SetPropertyField(ref m_StablePaging, value, "StablePaging"); }
        }

        /// <summary>
        /// Held as the entered text. GetReportConfiguration converts it with TryInteger on export,
        /// and OpenReport writes back the stored number through ToString.
        /// </summary>
        string m_TopRowCount = null;
        public string TopRowCount
        {
            get { return m_TopRowCount; }
            set { SetPropertyField(ref m_TopRowCount, value, "TopRowCount"); }
        }

        bool m_LimitBySiteIfNeeded = false;
        public bool LimitBySiteIfNeeded
        {
            get { return m_LimitBySiteIfNeeded; }
            set { SetPropertyField(ref m_LimitBySiteIfNeeded, value, "LimitBySiteIfNeeded"); }
        }

        /// <summary>
        /// Nullable so a report can leave the choice unset; it is copied to and from the Report
        /// unchanged.
        /// </summary>
        bool? m_ShowAllOnGenerate = null;
        public bool? ShowAllOnGenerate
        {
            get { return m_ShowAllOnGenerate; }
            set { SetPropertyField(ref m_ShowAllOnGenerate, value, "ShowAllOnGenerate"); }
        }

        TabItem m_SelectedDestination = null;
        /// <summary>
        /// Holds the selected tab of the selected-fields area, whose Header text names the
        /// destination. A tab change calls SetSelectedField with tabChanged true and no field,
        /// which restores the selection last made on the newly shown tab.
        /// </summary>
        public TabItem SelectedDestination
        {
            get { return m_SelectedDestination; }
            set
            {
                if (SetPropertyField(ref m_SelectedDestination, value, "SelectedDestination"))
                {
                    SetSelectedField(true, null, null, null, null);
                }
            }
        }

        public RootDefinition RecordSchema { get; set; }
        public StandardMenuItem MenuItem { get; set; }

        SystemMetadataCategory m_ReportType = SystemMetadataCategory.System;
        /// <summary>
        /// Setting the type also sets EnableShowOptions, which is true only for menu reports. The
        /// assignment happens even when SetPropertyField found no change.
        /// </summary>
        public SystemMetadataCategory ReportType
        {
            get { return m_ReportType; }
            set
            {
                SetPropertyField(ref m_ReportType, value, "ReportType");
                EnableShowOptions = m_ReportType == SystemMetadataCategory.Menu;
            }
        }

        public ExternalIntegrationSet ExternalIntegrationSet { get; set; }

        /// <summary>
        /// Returns the key of the object the report belongs to: the menu item key, the schema key
        /// or the integration's standard key. ExportReportConfig stores it as MenuKey, and NewCopy
        /// uses it to bind a copy to the same parent. Any other report type throws.
        /// </summary>
        public string ResolveParentKey()
        {
            if (ReportType == SystemMetadataCategory.Menu)
            {
                return MenuItem.Key;
            }
            else if (ReportType == SystemMetadataCategory.Schema)
            {
                return RecordSchema.Key;
            }
            else if (ReportType == SystemMetadataCategory.ExternalIntegration)
            {
                return ExternalIntegrationSet.Metadata.Standard.Key;
            }
            else
            {
                throw new ApplicationException("Unable to resolve parent report type, " + ReportType);
            }
        }

        public List<MenuView> ViewList { get; set; }


        string m_selectedChartType;
        public string SelectedChartType
        {
            get { return m_selectedChartType; }
            set { SetPropertyField(ref m_selectedChartType, value, "SelectedChartType"); }
        }

        MenuView m_selectedView;
        /// <summary>
        /// Choosing a view rebuilds the source tree from its schema through LoadSourceList, which
        /// also discards the included sources and their fields. Clearing the view only nulls
        /// SourceList and leaves AvailableSourceList as it was. Nothing runs when SetPropertyField
        /// returns false.
        /// </summary>
        public MenuView SelectedView
        {
            get { return m_selectedView; }
            set
            {
                if (SetPropertyField(ref m_selectedView, value, "SelectedView"))
                {
                    if (m_selectedView == null)
                    {
                        SourceList = null;
                    }
                    else
                    {
                        LoadSourceList();
                    }
                }
            }
        }

        ObservableCollection<SourceItem> m_SourceList = null;
        public ObservableCollection<SourceItem> SourceList
        {
            get { return m_SourceList; }
            set { SetPropertyField(ref m_SourceList, value, "SourceList"); }
        }

        /// <summary>
        /// Maps each included tree item to the AvailableSource built for it. ResolveAvailableSource
        /// uses it to reuse an existing source, and IncludedSourcesChanged_AddIncludedFields uses
        /// it to find the entry to drop when an item is excluded. It is kept in step with
        /// AvailableSourceList.
        /// </summary>
        public Dictionary<SourceItem, AvailableSource> IncludedSource { get; private set; }
        ObservableCollection<AvailableSource> m_AvailableSourceList = null;
        public ObservableCollection<AvailableSource> AvailableSourceList
        {
            get { return m_AvailableSourceList; }
            set { SetPropertyField(ref m_AvailableSourceList, value, "AvailableSourceList"); }
        }
        /// <summary>
        /// Replaces both the list and the map with empty ones and clears SelectedSource.
        /// LoadSourceList calls it so that fields of the previous view's tables disappear.
        /// </summary>
        private void InitAvailableSourceList()
        {
            AvailableSourceList = new ObservableCollection<AvailableSource>();
            IncludedSource = new Dictionary<SourceItem, AvailableSource>();
            SelectedSource = null;
        }


        /// <summary>
        /// Returns the cached AvailableSource for the item, or builds one. A new source lists the
        /// table's fields sorted by caption. SqlDateTime fields are always skipped, and Guid fields
        /// are skipped unless they carry a translation key. The item is then marked included and
        /// its children are loaded, so deeper tables can be offered. Example: fields Id (Guid, no
        /// translation), Owner (Guid with a translation key) and Name (string) yield Name and
        /// Owner, in caption order.
        /// </summary>
        public AvailableSource ResolveAvailableSource(SourceItem item)
        {
            // Does item already exist?
            AvailableSource src;
            if (IncludedSource.TryGetValue(item, out src))
            {
                return src;
            }

            // Add new available source
            var newSrc = new AvailableSource(item, this);
            var lst = new List<AvailableField>();
            foreach (FieldDefinition fldDef in item.SchemaDef.FieldList)
            {
                if (fldDef.DataType == typeof(System.Data.SqlTypes.SqlDateTime).Name)
                {
                    // Not allowed by IDTech report controls
                    continue;
                }
                else if (!string.IsNullOrEmpty(fldDef.TranslationKey))
                {
                    lst.Add(new AvailableField(newSrc, fldDef));
                    continue;
                }
                else if (fldDef.DataType == typeof(Guid).Name)
                {
                    continue;
                }
                lst.Add(new AvailableField(newSrc, fldDef));
            }

            var lstSorted = lst.OrderBy(x => x.Caption);
            newSrc.FieldList.Original = new ObservableCollection<AvailableField>(lstSorted);
            newSrc.FieldList.UpdateSearchResults();

            // The list, the map and the IsIncluded flag are updated together. Dictionary.Add would
            // throw on a repeated item, which the lookup at the top of the method prevents.
            AvailableSourceList.Add(newSrc);
            IncludedSource.Add(item, newSrc);
            item.IsIncluded = true;

            newSrc.Source.LoadChildren();

            return newSrc;
        }

        DisplaySet m_Display;
        public DisplaySet Display
        {
            get { return m_Display; }
            set { SetPropertyField(ref m_Display, value, "Display"); }
        }
        /// <summary>
        /// Returns Display.Columns itself, not a copy, so reading it before Display is assigned
        /// throws a NullReferenceException.
        /// </summary>
        public ObservableCollection<DisplayField> DisplayFieldList
        {
            get { return Display.Columns; }
        }

        public AdvancedPivotSetup PivotSetup { get; set; }

        ObservableCollection<SortField> m_SortFieldList = null;
        public ObservableCollection<SortField> SortFieldList
        {
            get { return m_SortFieldList; }
            set { SetPropertyField(ref m_SortFieldList, value, "SortFieldList"); }
        }

        /// <summary>
        /// Keeps one remembered selection per destination tab. With tabChanged false, as on a field
        /// click, the passed field becomes SelectedField, its source becomes SelectedSource, and
        /// the entry for the current tab is stored. With tabChanged true, the passed values are
        /// ignored; the stored entry of the shown tab is restored and handed to the base again.
        /// Then only that tab's detail panel is shown, and only when it has a selection; no tab or
        /// an unknown header hides all three panels.
        /// </summary>
        public override void SetSelectedField(bool tabChanged, AvailableField field, DisplayField displayField = null, SortField sortField = null, ReportSearchField searchField = null)
        {
            base.SetSelectedField(tabChanged, field, displayField, sortField, searchField);

            if (!tabChanged)
            {
                SelectedField = field;
                if (field != null) SelectedSource = field.Source;
            }

            // Header is compared as text, so the tab headers must equal the Destination strings
            // for any branch below to match.
            var destination = SelectedDestination?.Header?.ToString();
            if (string.IsNullOrEmpty(destination))
            {
                SetSelectedFieldVisibility();
            }
            else if (string.Equals(destination, Destination.Display))
            {
                if (!tabChanged)
                {
                    SelectedDisplayField = displayField;
                }
                else
                {
                    SelectedField = SelectedDisplayField?.Field;
                    displayField = SelectedDisplayField;
                    base.SetSelectedField(tabChanged, field, displayField, sortField, searchField);
                }
                SetSelectedFieldVisibility(displayField: SelectedDisplayField != null);
            }
            else if (string.Equals(destination, Destination.Search))
            {
                if (!tabChanged)
                {
                    SelectedSearchField = searchField;
                }
                else
                {
                    SelectedField = SelectedSearchField?.Field;
                    searchField = SelectedSearchField;
                    base.SetSelectedField(tabChanged, field, displayField, sortField, searchField);
                }
                SetSelectedFieldVisibility(searchField: SelectedSearchField != null);
            }
            else if (string.Equals(destination, Destination.Sort))
            {
                if (!tabChanged)
                {
                    SelectedSortField = sortField;
                }
                else
                {
                    SelectedField = SelectedSortField?.Field;
                    sortField = SelectedSortField;
                    base.SetSelectedField(tabChanged, field, displayField, sortField, searchField);
                }
                SetSelectedFieldVisibility(sortField: SelectedSortField != null);
            }
            else
            {
                SetSelectedFieldVisibility();
            }
        }

        /// <summary>
        /// Every flag defaults to false, so a call with no arguments collapses all three detail
        /// panels.
        /// </summary>
        private void SetSelectedFieldVisibility(bool displayField = false, bool sortField = false, bool searchField = false)
        {
            DisplayFieldVisibility = displayField ? Visibility.Visible : Visibility.Collapsed;
            SortFieldVisibility = sortField ? Visibility.Visible : Visibility.Collapsed;
            SearchFieldVisibility = searchField ? Visibility.Visible : Visibility.Collapsed;
        }

        AvailableField m_SelectedField;
        public AvailableField SelectedField
        {
            get { return m_SelectedField; }
            set { SetPropertyField(ref m_SelectedField, value, "SelectedField"); }
        }

        Visibility m_DisplayFieldVisibility = Visibility.Collapsed;
        public Visibility DisplayFieldVisibility
        {
            get { return m_DisplayFieldVisibility; }
            set { SetPropertyField(ref m_DisplayFieldVisibility, value, "DisplayFieldVisibility"); }
        }
        DisplayField m_SelectedDisplayField;
        public DisplayField SelectedDisplayField
        {
            get { return m_SelectedDisplayField; }
            set { SetPropertyField(ref m_SelectedDisplayField, value, "SelectedDisplayField"); }
        }

        Visibility m_SearchFieldVisibility = Visibility.Collapsed;
        public Visibility SearchFieldVisibility
        {
            get { return m_SearchFieldVisibility; }
            set { SetPropertyField(ref m_SearchFieldVisibility, value, "SearchFieldVisibility"); }
        }
        ReportSearchField m_SelectedSearchField;
        public ReportSearchField SelectedSearchField
        {
            get { return m_SelectedSearchField; }
            set { SetPropertyField(ref m_SelectedSearchField, value, "SelectedSearchField"); }
        }

        Visibility m_SortFieldVisibility = Visibility.Collapsed;
        public Visibility SortFieldVisibility
        {
            get { return m_SortFieldVisibility; }
            set { SetPropertyField(ref m_SortFieldVisibility, value, "SortFieldVisibility"); }
        }
        SortField m_SelectedSortField;
        public SortField SelectedSortField
        {
            get { return m_SelectedSortField; }
            set { SetPropertyField(ref m_SelectedSortField, value, "SelectedSortField"); }
        }

        AvailableSource m_SelectedSource = null;
        public AvailableSource SelectedSource
        {
            get { return m_SelectedSource; }
            set { SetPropertyField(ref m_SelectedSource, value, "SelectedSource"); }
        }

        string m_EmailSubject = null;
        public string EmailSubject
        {
            get { return m_EmailSubject; }
            set { SetPropertyField(ref m_EmailSubject, value, "EmailSubject"); }
        }

        string m_EmailBody = null;
        public string EmailBody
        {
            get { return m_EmailBody; }
            set { SetPropertyField(ref m_EmailBody, value, "EmailBody"); }
        }

        ObservableCollection<DistributionMember> m_distributionList = null;
        public ObservableCollection<DistributionMember> DistributionList
        {
            get { return m_distributionList; }
            set { SetPropertyField(ref m_distributionList, value, "DistributionList"); }
        }

        string m_status = null;
        public string Status
        {
            get { return m_status; }
            set { SetPropertyField(ref m_status, value, "Status"); }
        }

        /// <summary>
        /// Computed from the application-wide setting on every read. It has no backing field and
        /// this class raises no change notification for it.
        /// </summary>
        public Visibility ExternalIntegrationVisibility
        {
            get
            {
                if (ApplicationData.MetaHelper.ShowReportExternalIntegrationSettings)
                { return Visibility.Visible; }
                else { return Visibility.Collapsed; }
            }

        }

        /// <summary>
        /// Starts with an empty list and watches removals so the template row can be put back.
        /// OpenReport repeats the hookup when it replaces the collection, because the handler
        /// belongs to the collection instance.
        /// </summary>
        private void InitDistributionList()
        {
            DistributionList = new ObservableCollection<DistributionMember>();
            m_distributionList.CollectionChanged += DistributionList_CollectionChanged;
        }

        /// <summary>
        /// Appends the member, or inserts it at newIndex when one is given. Template rows are
        /// subscribed to PropertyChanged so their first edit can be detected; other members get no
        /// handler.
        /// </summary>
        private DistributionMember AddDistributionMember(DistributionMember newMember, int? newIndex = null)
        {

            if (newIndex == null)
            {
                DistributionList.Add(newMember);
            }
            else
            {
                DistributionList.Insert(newIndex.Value, newMember);
            }

            // Detect edits in new rows
            if (newMember.IsTemplateRow)
            {
                newMember.PropertyChanged += NewDistributionMember_PropertyChanged;
            }

            return newMember;
        }

        private void NewDistributionMember_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            // Turns the template row into a real member on its first property change and appends a
            // fresh template row, so the grid keeps an empty row to type into. The handler is
            // removed first, so the IsTemplateRow assignment below and any later edit do not run
            // it again for this member.
            DistributionMember member = sender as DistributionMember;
            if (member == null) return;

            // Only show changes once
            member.PropertyChanged -= NewDistributionMember_PropertyChanged;

            // Remove template flag, if set
            if (member.IsTemplateRow)
            {
                member.IsTemplateRow = false;

                // Add new row to bottom
                AddDistributionMember(new DistributionMember() { IsTemplateRow = true });
            }
        }

        private void DistributionList_CollectionChanged(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            // Only removals matter. When a removed item was the template row, a new template row
            // is appended at the end; removing ordinary members changes nothing here.
            if (e.Action != System.Collections.Specialized.NotifyCollectionChangedAction.Remove) return;

            // Make sure we always have our template row
            foreach (object item in e.OldItems)
            {
                DistributionMember member = item as DistributionMember;
                if (member != null)
                {
                    if (member.IsTemplateRow)
                    {
                        AddDistributionMember(new DistributionMember() { IsTemplateRow = true });
                    }
                }
            }
        }

        ObservableCollection<DeliveryOptionModel> m_DeliveryOptionList;
        public ObservableCollection<DeliveryOptionModel> DeliveryOptionList
        {
            get { return m_DeliveryOptionList; }
            set { SetPropertyField(ref m_DeliveryOptionList, value, "DeliveryOptionList"); }
        }

        MainModel m_ReportTemplate = null;
        public MainModel ReportTemplate
        {
            get { return m_ReportTemplate; }
            set { SetPropertyField(ref m_ReportTemplate, value, "ReportTemplate"); }
        }

        ObservableCollection<ExternalIntegrationModel> m_ExternalIntegrationOptionList;
        public ObservableCollection<ExternalIntegrationModel> ExternalIntegrationOptionList
        {
            get { return m_ExternalIntegrationOptionList; }
            set { SetPropertyField(ref m_ExternalIntegrationOptionList, value, "ExternalIntegrationOptionList"); }
        }

        Visibility m_ExternalReportIntegrationVisibility = Visibility.Collapsed;
        public Visibility ExternalReportIntegrationVisibility
        {
            get { return m_ExternalReportIntegrationVisibility; }
            set { SetPropertyField(ref m_ExternalReportIntegrationVisibility, value, "ExternalReportIntegrationVisibility"); }
        }


        /// <summary>
        /// Set by LoadDeliveryOptionsAsyncComplete: true unless a remembered custom delivery option
        /// was found selected.
        /// </summary>
        bool m_StandardDeliverySelected;
        public bool StandardDeliverySelected
        {
            get { return m_StandardDeliverySelected; }

            set
            {
                SetPropertyField(ref m_StandardDeliverySelected, value, "StandardDeliverySelected");
            }

        }


        bool m_EnableDistributionSchedule = true;
        public bool EnableDistributionSchedule
        {
            get { return m_EnableDistributionSchedule; }
            set { SetPropertyField(ref m_EnableDistributionSchedule, value, "EnableDistributionSchedule"); }
        }

        ObservableCollection<GoodBadItemModel> m_ErrorList = null;
        public ObservableCollection<GoodBadItemModel> ErrorList
        {
            get { return m_ErrorList; }
            set { SetPropertyField(ref m_ErrorList, value, "ErrorList"); }
        }

        /// <summary>
        /// Option keys remembered from an opened report and applied when the matching options
        /// finish loading. Both are null for a new report, which the null-conditional checks in the
        /// loaders allow.
        /// </summary>
        public HashSet<string> SelectedCustomDeliveryOptions { get; set; }
        public HashSet<string> SelectedExternalIntegrationOptions { get; set; }

        /// <summary>
        /// Creates an empty report for the same parent and type as an existing one. The integration
        /// set travels in ReportActionArgs because the constructor's integration branch throws
        /// without it. Fields and options are not copied here; ImportReport(CustomReportViewModel,
        /// bool) is the method that copies them.
        /// </summary>
        public static CustomReportViewModel NewCopy(CustomReportViewModel p_oldReport, ScheduleControl p_ScheduleControl)
        {
            ReportActionArgs rae = new ReportActionArgs();

            rae.ExternalIntegrationModel = p_oldReport.ExternalIntegrationSet;
            return new CustomReportViewModel(p_oldReport.ResolveParentKey(), p_oldReport.ReportType, p_ScheduleControl, rae);
        }

        /// <summary>
        /// Builds the request for the "Maintenance.LoadMetadata" service call, passing the category
        /// as a byte in HashTable. Both asynchronous loaders use it, each with its own category.
        /// </summary>
        private ModelState GetLoadMetadataModelState(SystemMetadataCategory p_category)
        {
            var ms = new ModelState("Maintenance.LoadMetadata");
            ms.HashTable["MetadataCategory"] = (byte)p_category;
            return ms;
        }

        /// <summary>
        /// Starts the load and returns at once; LoadDeliveryOptionsAsyncComplete applies the result
        /// when the call finishes.
        /// </summary>
        public void LoadDeliveryOptionsAsync()
        {
            ModelState ms = GetLoadMetadataModelState(SystemMetadataCategory.ExternalDelivery);
            WinController.TransferControlAsync(ref ms, LoadDeliveryOptionsAsyncComplete);
        }

        /// <summary>
        /// Completion of the load metadata service call for the delivery options.
        /// </summary>
        private void LoadDeliveryOptionsAsyncComplete(object sender, ModelState e)
        {
            // Rebuilds DeliveryOptionList from the returned DTOs. Standard delivery starts
            // selected and the schedule starts enabled. Each option whose key is in
            // SelectedCustomDeliveryOptions is marked selected and turns standard delivery off,
            // and the "BillingRunCustomerCodeDelivery" option also disables the distribution
            // schedule. When the service reports an exception, the list is left unchanged; errors
            // raised while processing are written to Status.
            try
            {
                if (AvailableSourceList == null) return; // Abort! Screen has been closed

                if (e.Exception == null)
                {
                    var lst = (List<DTOBasic>)e.HashTable["DTOList"];
                    var newList = new ObservableCollection<DeliveryOptionModel>();
                    StandardDeliverySelected = true;
                    EnableDistributionSchedule = true;
                    foreach (DTOBasic dto in lst)
                    {
                        DeliveryOptionModel DeliveryOptionModel = DeliveryOptionModel.NewFromDTO(dto);

                        //load selected options for report grid refresh
                        if (SelectedCustomDeliveryOptions?.Contains(DeliveryOptionModel.MetaData.Key) == true)
                        {
                            DeliveryOptionModel.IsSelected = true;
                            StandardDeliverySelected = false; //checking if any of the customer delivery option is selected then make the standard delivey as false
                            if (DeliveryOptionModel.MetaData.Key == "BillingRunCustomerCodeDelivery")
                            {
                                EnableDistributionSchedule = false;
                            }
                        }
                        newList.Add(DeliveryOptionModel);
                    }
                    DeliveryOptionList = newList;
                }
            }
            catch (Exception ex)
            {
                Status = "Failed to load delivery options: " + ex.Message;
            }

        }



        public void LoadExternalIntegrationAsync()
        {
            var ms = GetLoadMetadataModelState(SystemMetadataCategory.ExternalIntegration);
            WinController.TransferControlAsync(ref ms, LoadExternalIntegrationAsyncComplete);
        }

        /// <summary>
        /// Completion of the load metadata service call for the External Integration options.
        /// </summary>
        private void LoadExternalIntegrationAsyncComplete(object sender, ModelState e)
        {
            // Follows the delivery pattern: builds ExternalIntegrationOptionList from the DTOs and
            // marks the options whose keys are in SelectedExternalIntegrationOptions, which
            // OpenReport fills from the association list. Each marked option is checked for
            // required fields right away, and any gap is recorded in ErrorList under that option's
            // key. The integration section becomes visible only when at least one option came
            // back; otherwise it stays collapsed as InitDefaultProperties left it.
            try
            {
                if (AvailableSourceList == null) return; // Abort! Screen has been closed

                if (e.Exception == null)
                {
                    var lst = (List<DTOBasic>)e.HashTable["DTOList"];
                    var newList = new ObservableCollection<ExternalIntegrationModel>();
                    foreach (DTOBasic dto in lst)
                    {
                        ExternalIntegrationModel ExternalIntegrationModel = ExternalIntegrationModel.NewFromDTO(dto);

                        //load selected options for report grid refresh
                        if (SelectedExternalIntegrationOptions?.Contains(ExternalIntegrationModel.MetaData.Key) == true)
                        {
                            ExternalIntegrationModel.IsSelected = true;
                            AreRequiredFieldsSelected_ExternalIntegration(ExternalIntegrationModel.MetaData, ErrorResult.AddToErrorList);
                        }
                        newList.Add(ExternalIntegrationModel);
                    }
                    ExternalIntegrationOptionList = newList;
                    if (newList.Count() > 0) { ExternalReportIntegrationVisibility = Visibility.Visible; } //show external integration when data is loaded

                }
            }
            catch (Exception ex)
            {
                Status = "Failed to load ExternalIntegration options: " + ex.Message;
            }
        }


        /// <summary>
        /// Picks a caption in steps. A custom translated name wins outright. Otherwise the display
        /// field name, formatted for display, serves as a fallback, and the schema's field lookup
        /// caption replaces it. Example: with no custom name and a failing lookup, the formatted
        /// fallback is returned and an error naming it is added to ErrorList.
        /// </summary>
        public override string ResolveCaption(AvailableField p_field)
        {
            var customCaption = ResolveCustomTranslationCaption(p_field);

            if (!string.IsNullOrEmpty(customCaption))
            {
                return customCaption;
            }
            else
            {
                var fldName = ResolveDisplayFieldName(p_field);
                string result = fldName.FormatVariableNameForDisplay();

                //Try to resolve the caption.  This can fail when the database is in the process of transitioning the table,
                //to import any missing fields.  In that case, the proper caption will load the next time the table/field is loaded.
                try
                {
                    RootDefinition src = ApplicationData.GetSchemaItem(p_field.SchemaKey);
                    FieldLookupManager m = src.GetFieldLookup();
                    var f = m.GetField(p_field.Field.Name);
                    result = f.Caption;
                }
                catch (Exception ex)
                {
                    AddError("Failed to lookup caption for field, " + result + ".  " + ex.Message);
                }

                return result;
            }

        }

        /// <summary>
        /// Prefers the translation's schema key, so a translated field reports the table its
        /// display text comes from; otherwise it returns the key of the field's own source table.
        /// </summary>
        public string ResolveDisplayTableName(AvailableField p_field)
        {
            string result = string.Empty;
            result = p_field?.Translation?.SchemaKey;
            if (string.IsNullOrEmpty(result))
            {
                result = p_field.Source.Source.SchemaDef.Key;
            }
            return result;
        }

        /// <summary>
        /// Prefers the first primary display field of the translation; otherwise it returns the
        /// field's own name.
        /// </summary>
        public string ResolveDisplayFieldName(AvailableField p_field)
        {
            string result = string.Empty;
            result = p_field?.Translation?.PrimaryDisplayFieldList?.FirstOrDefault();
            if (string.IsNullOrEmpty(result))
            {
                result = p_field.Field.Name;
            }
            return result;
        }

        /// <summary>
        /// Returns the custom translated name with underscores removed, or null or empty when there
        /// is none; ResolveCaption treats either as absent.
        /// </summary>
        public string ResolveCustomTranslationCaption(AvailableField p_field)
        {
            string result = p_field?.Translation?.CustomTranslatedFieldName;
            if (!string.IsNullOrEmpty(result))
            {
                result = result.RemoveUnderscoresFromText();
            }
            return result;
        }


        /// <summary>
        /// Copies the designer state into a Report and validates it, throwing a UniqueException
        /// with a user message on the first problem. The checks cover a missing name when one is
        /// required, no primary source, no display fields, a duplicate uncombined display field, a
        /// numeric aggregate on a text or yes/no field, and a mix of aggregated and plain columns.
        /// ReportKey may already have been created when a later check throws.
        /// </summary>
        public Report GetReportConfiguration(bool requireReportName)
        {
            var rept = new Report();

            rept.Caption = ReportName;
            if (!string.IsNullOrEmpty(ReportName))
            {
                // The key is derived from the name only once, so later calls reuse the same key
                // even after the name is edited.
                if (string.IsNullOrEmpty(ReportKey))
                {
                    ReportKey = ReportLibrary.CreateReportKey(ReportName);
                }
                rept.Key = ReportKey;
            }
            else if (requireReportName)
            {
                throw new UniqueException("A report name is required to save a report.");
            }


            rept.ReportDescription = ReportDescription;
            rept.AllowReportEditing = AllowReportEditing;
            rept.DistributeToDashboard = DistributeToDashboard;
            rept.DistributeToEmail = DistributeToEmail;
            rept.DistributeToFolder = DistributeToFolder;
            rept.DistributeToMenu = DistributeToMenu;
            rept.ShowInMenu = ShowInMenu;
            rept.ShowOnRecord = ShowOnRecord;
            rept.StablePaging = StablePaging;
            rept.TopRowCount = TopRowCount.TryInteger();
            rept.ShowAllOnGenerate = ShowAllOnGenerate;

			// The first SourceList entry is the root item that LoadSourceList built from the
			// selected view, so its schema becomes the primary schema. With no view selected,
			// SourceList is null and the check below throws.
			var ss = SourceList?.FirstOrDefault();
			rept.PrimarySchemaKey = ss?.SchemaDef?.Key;

			rept.SelectedChartType = SelectedChartType;

            if (string.IsNullOrEmpty(rept.PrimarySchemaKey))
            {
				throw new UniqueException("No primary view data source has been selected.  Please select a primary report source.");
			}


			if (!DisplayFieldList.Any())
            {
                throw new UniqueException("No display fields have been selected.  Please select at least one field in the display list.");
            }
            var displayFieldList = new HashSet<string>();
            bool hasAnyAggregationFields = false;
            bool allFieldIsAggregation = false;

            string aggregateFieldTokensDisplayCaption = string.Empty;
            var tokenParser = new SearchTokenParser();
            foreach (var reportDisplayField in DisplayFieldList)
            {
                tokenParser.TextContainsToken(reportDisplayField.CustomCaption, true, "The following character or characters in the display field caption, " 
                    + reportDisplayField.Title + ", are forbidden and must be removed: ");

                Unique.Meta.Report.DisplayField reptDisplayField = reportDisplayField.Export();
                // Only columns without a combine option are checked for duplicates, keyed by
                // FieldSourcePath, so combined columns may repeat a path. Example: two uncombined
                // columns exported with the same FieldSourcePath make the second Add return false,
                // and the call throws.
                if (string.IsNullOrEmpty(reptDisplayField.CombineOption))
                {
                    if (!displayFieldList.Add(reptDisplayField.FieldSourcePath))
                    {
                        throw new UniqueException("Cannot add duplicate display fields with the same aggregate type.  Please remove the field, " + reptDisplayField);
                    }
                }

                // SQLAggregateFunction.All marks a column with no aggregate; such columns are
                // gathered into the list used by the mixed-aggregate message. Count and
                // CountDistinct are allowed on any data type, while any other function counts as
                // numeric and is refused for String and Boolean fields. Example: Name with no
                // aggregate plus Amount with a numeric aggregate sets both flags, and the check
                // after the loop throws and lists Name.
                SQLAggregateFunction aggregateFunction = AggregateOptionList.FromText(reportDisplayField.AggregateOption);
                if (aggregateFunction == SQLAggregateFunction.All)
                {
                    allFieldIsAggregation = true;

                    aggregateFieldTokensDisplayCaption += "\n";
                    aggregateFieldTokensDisplayCaption += reptDisplayField.ToString();
                }
                else if (aggregateFunction == SQLAggregateFunction.Count || aggregateFunction == SQLAggregateFunction.CountDistinct)
                {
                    hasAnyAggregationFields = true;
                }
                else
                {
                    //check data type here
                    string fldDataType = reportDisplayField.Field.Field.DataType;
                    if (fldDataType == typeof(string).Name)
                    {
                        throw new UniqueException("Numeric aggregate operations are not allowed on text fields.  Please remove the field, " + reptDisplayField + ", or change the Aggregate Option.");
                    }
                    else if (fldDataType == typeof(bool).Name)
                    {
                        throw new UniqueException("Numeric aggregate operations are not allowed on yes/no (boolean) fields.  Please remove the field, " + reptDisplayField + ", or change the Aggregate Option.");
                    }

                    hasAnyAggregationFields = true;
                }

                rept.AddDisplayField(reptDisplayField);
            }

            // Pivot options
            rept.PivotSetup.GroupingField = PivotSetup.GroupingField?.Export();
            // Pivot fields are exported apart from the display list; either one may be null and
            // then stays null.
            rept.PivotSetup.TotalField = PivotSetup.TotalField?.Export();

            if (allFieldIsAggregation && hasAnyAggregationFields)
            {
                throw new UniqueException("The display has both aggregate and non-aggregate fields.  When using an aggregate, all display fields must have an aggregate selected as well." +
                    "\r\n  \r\nPlease add an aggregate option to the following fields:  " + aggregateFieldTokensDisplayCaption);
            }

            foreach (SortField reportSortField in SortFieldList)
            {
                rept.AddSortField(reportSortField.Export());
            }

            // Only the first search group is exported as the search root; First throws
            // InvalidOperationException if the search group list is empty.
            rept.AddSearchRoot(SearchGroupList.First().Export());

            return rept;
        }

        /// <summary>
        /// Validates and builds the full configuration, then converts it to the JSON storage form.
        /// ImportReport(CustomReportViewModel, bool) uses this to carry a report into another
        /// designer.
        /// </summary>
        public MetaJSONStorage ExportReport(bool requireReportName, bool includeCustomData)
        {
            var customReport = ExportReportConfig(requireReportName, includeCustomData);
            var fileStorage = ReportLibrary.ConvertFullReportToStorage(customReport);
            return fileStorage;
        }


        /// <summary>
        /// Combines the validated Report with its parent key and type, after
        /// CombineOptionList.TestCombineOptions has checked it. With includeCustomData it also adds
        /// the email text, a copy of the distribution list, the selected delivery option keys, the
        /// schedule, and association changes for every loaded integration option.
        /// </summary>
        public FullReportConfig ExportReportConfig(bool requireReportName, bool includeCustomData)
        {
            var reportConfig = new FullReportConfig();
            reportConfig.Standard = GetReportConfiguration(requireReportName);
            CombineOptionList.TestCombineOptions(reportConfig.Standard);

            reportConfig.MenuKey = ResolveParentKey();
            reportConfig.ReportType = ReportType;

            if (includeCustomData)
            {
                reportConfig.Custom = new CustomConfig();

                reportConfig.Custom.EmailSubject = EmailSubject.ObjectToString();
                reportConfig.Custom.EmailBody = EmailBody.ObjectToString();
                reportConfig.Custom.DistributionList = new List<DistributionMember>(DistributionList);
                reportConfig.Custom.SelectedCustomDeliveryOptions = new HashSet<string>();
                // Delivery keys come from the loaded option list when it exists. Before the
                // asynchronous load finishes, the keys remembered from the opened report are
                // passed through, so a save at that point still keeps them.
                if (DeliveryOptionList != null)
                {
                    foreach (DeliveryOptionModel DeliveryOptionModel in DeliveryOptionList)
                    {
                        if (!DeliveryOptionModel.IsSelected) { continue; }
                        reportConfig.Custom.SelectedCustomDeliveryOptions.Add(DeliveryOptionModel.MetaData.Key);
                    }
                }
                else if (SelectedCustomDeliveryOptions != null)
                {
                    foreach (var opt in SelectedCustomDeliveryOptions)
                    {
                        reportConfig.Custom.SelectedCustomDeliveryOptions.Add(opt);
                    }
                }
                if (ScheduleControl != null)
                {
                    reportConfig.Custom.Schedule = ScheduleControl.UpdateReturnSchedule();
                }
                else
                {
                    reportConfig.Custom.Schedule = MetaSchedule;
                }
                // Every loaded integration option yields an association between it and this
                // report: selected options go to AddAssocList and the rest to RemoveAssocList. The
                // report's own primary integration is validated with ThrowException and then
                // forced selected, so a report missing that integration's required fields cannot
                // be exported with custom data, and its primary link is always in AddAssocList.
                if (ExternalIntegrationOptionList != null)
                {
                    foreach (ExternalIntegrationModel ExternalIntegrationModel in ExternalIntegrationOptionList)
                    {
                        var assocDTO = new Unique.DTO.Table.SystemMetadataAssociation.DTOBasic();
                        assocDTO.ParentCategory = ExternalIntegrationModel.MetaData.Category;
                        assocDTO.ParentKey = ExternalIntegrationModel.MetaData.Key;
                        assocDTO.ChildCategory = reportConfig.Standard.Category;
                        assocDTO.ChildKey = reportConfig.Standard.Key;

                        if (ExternalIntegrationSet != null && ExternalIntegrationModel.MetaData != null)
                        {
                            if (string.Equals(ExternalIntegrationSet.Metadata.Standard.Key, ExternalIntegrationModel.MetaData.Key))
                            {
                                ValidatePrimaryExternalIntegration(ErrorResult.ThrowException);
                                ExternalIntegrationModel.IsSelected = true;
                            }
                        }

                        if (ExternalIntegrationModel.IsSelected)
                        {
                            reportConfig.AddAssocList.Add(assocDTO);
                        }
                        else
                        {
                            reportConfig.RemoveAssocList.Add(assocDTO);
                        }
                    }
                }
            }
            return reportConfig;
        }

        /// <summary>
        /// Checks the required fields of the integration this report belongs to. It returns at once
        /// for reports with no integration set and before a view has produced SourceList, which
        /// covers calls from AnyItemsChanged during setup.
        /// </summary>
        private void ValidatePrimaryExternalIntegration(ErrorResult errorOption)
        {
            if (ExternalIntegrationSet == null) return; // Not needed 
            if (SourceList == null) return; // Not loaded
            AreRequiredFieldsSelected_ExternalIntegration(ExternalIntegrationSet.Metadata.Standard, errorOption);
        }

        /// <summary>
        /// Loads an export file and opens it without its custom data, so any schedule, email,
        /// distribution or delivery settings in the file are ignored.
        /// </summary>
        public void ImportReport(string fileName)
        {
            var jsonInput = FileHelper.Load(fileName);
            DoImportReport(jsonInput, false);
        }

        /// <summary>
        /// Copies another designer's report into this one by exporting it with custom data and
        /// importing with or without that data. The export runs the old report's full validation,
        /// so an invalid source report throws here. The cleared ReportKey makes
        /// GetReportConfiguration generate a new key from the name.
        /// </summary>
        public void ImportReport(CustomReportViewModel oldReport, bool includeCustomData)
        {
            var jsonInput = oldReport.ExportReport(false, true);
            DoImportReport(jsonInput, includeCustomData);

            // Don't perform an overwrite
            ReportKey = string.Empty;
        }

        private void DoImportReport(MetaJSONStorage jsonInput, bool includeCustomData)
        {
            // Expects storage that holds exactly one report record: starting from NullPrimaryDTO,
            // the loop takes the record in PrimaryList and throws if it has to assign a second
            // one. The record must carry the Report category. The first association is handed to
            // OpenReport, and clearing JSONCustom makes OpenReport skip all custom data.
            var metaDTO = jsonInput.NullPrimaryDTO();
            foreach (var dto in jsonInput.PrimaryList)
            {
                if (metaDTO != null)
                {
                    throw new UniqueException("The selected import file contains more than one record.  This import is designed to import only one report.  A system administrator must import this file.");
                }

                metaDTO = dto;
            }

            if (metaDTO.MetadataCategory != (byte)SystemMetadataCategory.Report)
            {
                throw new UniqueException("The selected import file is not a report file.");
            }

            var assocDTO = jsonInput?.AssociationList?.First();

            if (!includeCustomData)
            {
                metaDTO.JSONCustom = string.Empty;
            }

            OpenReport(metaDTO, assocDTO,null);
        }

        // External report integration import
        public void OpenReport(DTOBasic primaryDTO, Unique.DTO.Table.SystemMetadataAssociation.DTOBasic assocDTO, List<Unique.DTO.Table.SystemMetadataAssociation.DTOBasic> lstExternal)
        {
            // Loads a stored report into this designer. The parent keys of lstExternal become the
            // remembered integration selections. The report JSON is deserialized, its view is
            // selected, which rebuilds the source tree, and the plain options are copied. Fields
            // are added with m_inInitialize set so that AnyItemsChanged runs only once afterwards.
            // Custom JSON, when present, restores the schedule, email, distribution list and
            // remembered delivery option keys.
            SelectedExternalIntegrationOptions = new HashSet<string>();
            Report rept = null;
            if (lstExternal != null && lstExternal.Count > 0)
            {
                foreach (var dto in lstExternal)
                {
                    SelectedExternalIntegrationOptions.Add(dto.ParentKey);
                }
            }
            rept = primaryDTO.JSONStandard.Object<Report>();

            Import_SelectView(rept, assocDTO);

            ReportName = rept.Caption;
            ReportKey = rept.Key;
            ReportDescription = rept.ReportDescription;
            AllowReportEditing = rept.AllowReportEditing;
            DistributeToDashboard = rept.DistributeToDashboard;
            DistributeToEmail = rept.DistributeToEmail;
            DistributeToFolder = rept.DistributeToFolder;
            DistributeToMenu = rept.DistributeToMenu;
            SelectedChartType = rept.SelectedChartType;
            StablePaging = rept.StablePaging;
            TopRowCount = rept.TopRowCount.ToString();
            ShowAllOnGenerate = rept.ShowAllOnGenerate;
            // Default show options depend on the parent's category read from the association, so
            // assocDTO must not be null here. They are applied to rept before ShowInMenu and
            // ShowOnRecord are copied, and those setters keep at least one of the two true.
            rept.SetDefaultShowOptions((SystemMetadataCategory)assocDTO.ParentCategory);
            ShowInMenu = rept.ShowInMenu;
            ShowOnRecord = rept.ShowOnRecord;

            m_inInitialize = true;
            try
            {
                OpenReport_SetDisplayFields(rept);
                OpenReport_SetSortFields(rept);
                Import_SearchGroup(rept.SearchRoot);
            }
            finally
            {
                m_inInitialize = false;
            }
            AnyItemsChanged();

            if (!string.IsNullOrEmpty(primaryDTO.JSONCustom))
            {
                var customData = CustomConfig.DeserializeJSON(primaryDTO.JSONCustom);

                MetaSchedule = customData.Schedule;
                if (ScheduleControl != null && customData.Schedule != null)
                {
                    ScheduleControl.ShowExistingSchedule(customData.Schedule);
                }

                EmailSubject = customData.EmailSubject.ObjectToString();
                EmailBody = customData.EmailBody.ObjectToString();
                if (customData.DistributionList != null)
                {
                    // The new collection lacks the CollectionChanged handler attached in
                    // InitDistributionList, so it is attached again. Stored template rows are
                    // subscribed again so their first edit still appends a new template row.
                    DistributionList = new ObservableCollection<DistributionMember>(customData.DistributionList);
                    m_distributionList.CollectionChanged += DistributionList_CollectionChanged;
                    foreach (var member in m_distributionList)
                    {
                        if (member != null && member.IsTemplateRow)
                        {
                            member.PropertyChanged += NewDistributionMember_PropertyChanged;
                        }
                    }
                }
                if (customData.SelectedCustomDeliveryOptions != null)
                {
                    // LoadDeliveryOptionsAsyncComplete applies these keys when it builds the
                    // option list, and ExportReportConfig passes them through while that list is
                    // still null.
                    SelectedCustomDeliveryOptions = new HashSet<string>(customData.SelectedCustomDeliveryOptions);
                }
            }
        }

        /// <summary>
        /// Rebuilds the display columns from the report through BuildFromImportDisplayField, which
        /// adds each one to Display. The pivot grouping and total fields are built the same way
        /// first to get their text, and PivotSetup is then pointed at the display column whose
        /// ToString equals it. A null result ends the loop, and any later fields are not added.
        /// </summary>
        private void OpenReport_SetDisplayFields(Report importReport)
        {
            var grParent = BuildFromImportDisplayField(importReport.PivotSetup.GroupingField);
            var grTotal = BuildFromImportDisplayField(importReport.PivotSetup.TotalField);

            foreach (Unique.Meta.Report.DisplayField importField in importReport.DisplayFieldList)
            {
                var fld = BuildFromImportDisplayField(importField);
                if (fld == null) return;

                var s = fld.ToString();
                if (s.Equals(grParent?.ToString()))
                {
                    PivotSetup.GroupingField = fld;
                }
                if (s.Equals(grTotal?.ToString()))
                {
                    PivotSetup.TotalField = fld;
                }
            }
        }
        /// <summary>
        /// Each stored sort field is resolved to an AvailableField, loading missing tables when
        /// needed, and rebuilt with its direction, aggregate and functions. Adding to SortFieldList
        /// raises AnyItemsChanged, whose work OpenReport holds back through m_inInitialize.
        /// </summary>
        private void OpenReport_SetSortFields(Report importReport)
        {
            foreach (var importField in importReport.SortFieldList)
            {
                var newSource = Import_GetAvailableField(importField.Field, ParameterType.Sort.ToString());
                var sortField = new SortField(newSource);
                sortField.IsDescending = importField.IsDescending;
                sortField.AggregateOption = importField.AggregateOption;
                sortField.FunctionEditor = FunctionEditManager.TryGetNew(importField.Functions, sortField.Field);
                SortFieldList.Add(sortField);
            }
        }

        /// <summary>
        /// Resolves the stored field, adds a column for it to Display and copies its settings; a
        /// missing width becomes 120. A null input returns null without touching Display. When the
        /// field cannot be found, the column still gets the error placeholder from
        /// FindAvailableField.
        /// </summary>
        private DisplayField BuildFromImportDisplayField(Unique.Meta.Report.DisplayField inField)
        {
            if (inField == null) return null;

            var newSource = Import_GetAvailableField(inField.Field, ParameterType.Display.ToString());
            var disp = Display.Add(newSource);

            disp.AggregateOption = inField.AggregateOption;
            disp.CombineOption = inField.CombineOption;
            disp.Format = inField.Format;
            disp.CustomCaption = inField.CustomCaption;
            disp.IncludeInHeading = inField.IncludeInHeading;
            disp.EditOption = inField.EditOption;
            disp.GroupNumber = inField.GroupNumber;
            disp.Width = inField.Width ?? 120;
            disp.FunctionEditor = FunctionEditManager.TryGetNew(inField.Functions, disp.Field);

            return disp;
        }

        /// <summary>
        /// Rebuilds ViewList around the report's root source and selects the view whose schema key
        /// equals the root's, which loads the source tree through the SelectedView setter. If no
        /// view matches, a UniqueException is thrown. When the association names a menu found in
        /// MetaMenuData, the message gives that menu's caption, or, if the caption equals the
        /// current menu's, says the needed metadata is missing.
        /// </summary>
        private void Import_SelectView(Report importReport, Unique.DTO.Table.SystemMetadataAssociation.DTOBasic assocDTO)
        {
            bool isKeeper = false;
            var rootSrc = importReport.GetRootSource();
            ViewList = ResolveDefaultViewList(rootSrc);
            foreach (var v in ViewList) // Search for
            {
                // The loop does not stop at a match, so if several views share the schema key, the
                // last one stays selected.
                if (v.SchemaKey == rootSrc.SchemaKey)
                {
                    isKeeper = true;
                    SelectedView = v;
                }
            }

            if (!isKeeper)
            {
                string parentName = "";

                if (assocDTO != null)
                {
                    string assocKey = assocDTO.ParentKey;

                    if (ApplicationData.MetaMenuData.ContainsKey(assocKey))
                    {
                        DTOBasic menuMetadataDTO = ApplicationData.MetaMenuData[assocKey];
                        parentName = menuMetadataDTO.Caption;
                    }
                }

                string msg = "The report to import is not related to the current menu item.";
                if (!string.IsNullOrEmpty(parentName))
                {
                    if (parentName == MenuItem.Caption)
                    {
                        msg += "  Although this report was originally designed for this menu, the related metadata needed to import this report was not found.";
                    }
                    else
                    {
                        msg += "  This report is related to the following menu: " + parentName;
                    }
                }

                throw new UniqueException(msg);
            }
        }

        /// <summary>
        /// Looks the field up among the sources already included. Only on a miss does it include
        /// the stored source chain and look again, this time getting an error placeholder instead
        /// of null if the field is still missing.
        /// </summary>
        protected override AvailableField Import_GetAvailableField(FieldBase importField, string parameterTypeName)
        {
            var SourceStack = GetImportSourceStack(importField.Source);

            AvailableField foundField = FindAvailableField(importField, false, parameterTypeName);
            if (foundField == null)
            {
                TryLoadMissingSources(importField);
                foundField = FindAvailableField(importField, true, parameterTypeName);
            }

            return foundField;
        }



        /// <summary>
        /// Walks from the stored source up through ParentSource and pushes each level with its
        /// relationship identity key, so the root ends on top and popping yields the root first,
        /// then each child down to the field's own table. A source with an empty schema key gives
        /// an empty stack. Example: a field on C whose parents are B and then the root A pushes C,
        /// B, A and pops A, B, C.
        /// </summary>
        protected Stack<SItem> GetImportSourceStack(SingleSource inSource)
        {
            var SourceStack = new Stack<SItem>();

            if (!string.IsNullOrEmpty(inSource?.SchemaKey))
            {
                do
                {
                    var item = new SItem();
                    item.Source = inSource;
                    item.IdentityKey = inSource?.RelationshipToParent?.GetIdentityKey();
                    SourceStack.Push(item);

                    inSource = inSource.ParentSource;
                } while (inSource != null);
            }
            return SourceStack;
        }



        /// <summary>
        /// Walks the popped chain down the source tree, starting at SourceList. At each level it
        /// looks for a child with the same schema key and relationship identity key, includes it
        /// and loads its children. When no child matches, it loads the schema, attaches a new
        /// custom SourceItem under the item found one level up with the stored relationship, and
        /// builds its AvailableSource at once. A failure while adding returns false and keeps the
        /// levels added so far.
        /// </summary>
        private bool TryLoadMissingSources(FieldBase importField)
        {
            var SourceStack = GetImportSourceStack(importField.Source);
            var currentList = SourceList;
            string Name = string.Empty;
            string identKey = string.Empty;
            var currentItem = new SItem();
            var currentSItem = currentItem;


            do
            {
                currentItem = SourceStack.Pop();
                Name = currentItem.SchemaKey;
                identKey = currentItem.IdentityKey;
                bool found = false;
                foreach (var srcItem in currentList)
                {
                    // Both the table key and the relationship identity key must match, so two
                    // children of the same table reached through different relationships stay
                    // distinct.
                    if (srcItem.SchemaDef.Key == Name && string.Equals(srcItem?.RelationshipToParent?.GetIdentityKey(), identKey))
                    {
                        currentSItem = currentItem;
                        currentSItem.FoundItem = srcItem;
                        found = true;
                        srcItem.LoadChildren();
                        srcItem.IsIncluded = true;
                        currentList = srcItem.Children.Original;
                        break;
                    }
                }
                if (!found)
                {
                    //Try to load the table
                    try
                    {
                        var tbl = ApplicationData.GetSchemaItem(currentItem.SchemaKey);
                        var newSrcItem = new SourceItem(tbl, currentSItem.FoundItem);
                        newSrcItem.IsCustom = true;
                        newSrcItem.RelationshipToParent = currentItem.Source.RelationshipToParent;
                        newSrcItem.LoadChildren();
                        newSrcItem.IsIncluded = true;
                        currentSItem.FoundItem.Children.Add(newSrcItem);
                        var available = ResolveAvailableSource(newSrcItem);
                        currentSItem = currentItem;
                        currentSItem.FoundItem = newSrcItem;
                        currentList = newSrcItem.Children.Original;
                    }
                    catch (Exception)
                    {
                        return false;
                    }
                }
            } while (SourceStack.Any());
            return true;
        }

        /// <summary>
        /// Searches every included source that IsMatch reports as the stored field's source and
        /// returns the first field matched by name and relationship. On a miss with
        /// throwMissingSourceError set, it returns a placeholder AvailableField with an empty
        /// definition whose ErrorState is the new ErrorList entry, so the report still opens and
        /// the gap is listed. The message reads "Missing Field=" plus the caption, ": Parameter
        /// Type=" plus the type, and "&gt; Source=" plus the alternate schema name; the first part
        /// is absent when no source matched.
        /// </summary>
        protected AvailableField FindAvailableField(FieldBase importField, bool throwMissingSourceError, string parameterTypeName)
        {
            var msg = "";
            foreach (var available in AvailableSourceList)
            {
                if (available.Source.IsMatch(importField.Source))
                {
                    AvailableField result = TryFindFieldInSource(importField, available);
                    if (result != null) return result;

                    msg = "Missing Field=" + importField.Caption;
                }
            }

            if (throwMissingSourceError)
            {
                msg += ": Parameter Type=" + parameterTypeName +
                    "> Source=" + importField.AlternateSchemaName;

                var newField = new AvailableField(null, new FieldDefinition());
                newField.ErrorState = AddError(msg);
                return newField;
            }
            else return null;
        }

        /// <summary>
        /// A field matches when its name equals the stored definition's name and the relationship
        /// identity keys of the stored source and this source are equal, which includes both being
        /// null.
        /// </summary>
        private AvailableField TryFindFieldInSource(FieldBase importField, AvailableSource item)
        {
            foreach (var fld in item.FieldList.Original)
            {
                string idKeyImport = importField.Source.RelationshipToParent?.GetIdentityKey();
                string idKeyReport = item.Source.RelationshipToParent?.GetIdentityKey();
                if (fld.Field.Name == importField.Definition.Name &&
                    string.Equals(idKeyImport, idKeyReport))
                {
                    return fld;
                }
            }
            return null;
        }

        /// <summary>
        /// Adds an unkeyed error and returns it, so callers can keep it as a field's ErrorState and
        /// ResolveError can later remove that exact entry.
        /// </summary>
        private GoodBadItemModel AddError(string errorMsg)
        {
            var err = new GoodBadItemModel(false, errorMsg);
            ErrorList.Add(err);
            return err;
        }

        /// <summary>
        /// Builds a source tree with one root from the selected view's schema, with the root
        /// included and expanded, and publishes it as SourceList. The available sources are then
        /// reset and rebuilt from that tree, which adds the root's fields, and the root's
        /// IncludedSourcesChanged event keeps them in step afterwards. The primary integration is
        /// checked again because the set of sources has changed.
        /// </summary>
        void LoadSourceList()
        {
            var result = new ObservableCollection<SourceItem>();
            var tbl = ApplicationData.GetSchemaItem(SelectedView.SchemaKey);
            var mainItem = new SourceItem(tbl);
            mainItem.IsIncluded = true;
            mainItem.LoadChildren();
            mainItem.IsExpanded = true;
            result.Add(mainItem);

            SourceList = result;


            // The reset must come after SourceList is set and before the walk; otherwise fields of
            // the previous view's tables, which the walk never visits, would remain.
            InitAvailableSourceList();
            mainItem.IncludedSourcesChanged += MainItem_IncludedSourcesChanged;
            ManageIncludedSourcesChanged();

            ValidatePrimaryExternalIntegration(ErrorResult.AddToErrorList);
        }

        /// <summary>
        /// Takes the chosen item either as a UI element, whose DataContext is used, or as the field
        /// itself; anything that is not an AvailableField is ignored. The field goes to the list
        /// named by ResolveDestination. Display and sort first refuse additions while error
        /// placeholders remain in them. Exceptions are shown to the user instead of propagating.
        /// </summary>
        internal void AddSelectedAvailableItem(object selectedItem)
        {
            try
            {
                if (selectedItem is FrameworkElement item)
                {
                    selectedItem = item.DataContext;
                }
                var myItem = selectedItem as AvailableField;
                if (myItem == null) return;

                var destination = ResolveDestination();

                if (destination == Destination.Display)
                {
                    if (DisplayLstIsGood())
                    {
                        AddToDisplay(myItem);
                    }
                }
                else if (destination == Destination.Search)
                {
                    TryAddToSearch(myItem, true);
                }
                else if (destination == Destination.Sort)
                {
                    if (SortLstIsGood())
                    {
                        AddToSort(myItem);
                    }
                }
                else
                {
                    MessageBox.Show("The selected field destination was not valid. Please select a tab in the Selected Fields section.", "Invalid Destination: " + destination);
                }

            }
            catch (Exception ex)
            {
                Message.ShowError(ex);
            }
        }

        /// <summary>
        /// Returns false and tells the user when any display column holds a field whose ErrorState
        /// is not good, as placeholders from a failed import do; such columns must be deleted
        /// first. An IsGood value that cannot be read as a boolean counts as not good.
        /// </summary>
        private bool DisplayLstIsGood()
        {
            foreach (DisplayField fld in DisplayFieldList)
            {
                if (fld.Field != null)
                {
                    if (fld.Field.ErrorState != null && !ConvHelper.TryBoolean(fld.Field.ErrorState.IsGood, false))
                    {
                        MessageBox.Show("Missing invalid field(s) must be removed from Display before adding new fields.");
                        return false;
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Applies the same rule as DisplayLstIsGood to the sort list.
        /// </summary>
        private bool SortLstIsGood()
        {
            foreach (SortField fld in SortFieldList)
            {
                if (fld.Field != null)
                {
                    if (fld.Field.ErrorState != null && !ConvHelper.TryBoolean(fld.Field.ErrorState.IsGood, false))
                    {
                        MessageBox.Show("Missing invalid field(s) must be removed from Sort before adding new fields.");
                        return false;
                    }
                }
            }

            return true;
        }

        private void AddToDisplay(AvailableField myItem)
        {
            if (FieldAlreadyExistsInDisplay(DisplayFieldList, myItem))
            {
                MessageBox.Show("Duplicate fields must have a different caption.  The field you have selected already exists in this report.  To add this field again, please first change the caption of the same field in this report.");
            }
            else Display.Add(myItem);
        }

        /// <summary>
        /// A column counts as a duplicate only if it has the same source text and field name, a
        /// custom caption equal to the new field's caption, and neither an aggregate nor a combine
        /// option. Example: a second Name column is refused while the first still has the caption
        /// Name and no aggregate; renaming the first or giving it an aggregate lets the second in.
        /// Columns without a field are skipped.
        /// </summary>
        private bool FieldAlreadyExistsInDisplay(
	        ObservableCollection<DisplayField> displayFieldList,
	        AvailableField newField)
        {
	        foreach (DisplayField tmpDisplayField in displayFieldList)
	        {
		        if (tmpDisplayField.Field == null) continue;
		        
                if (!newField.Source.ToString().Equals(tmpDisplayField.Field.Source.ToString())) continue;
		        if (!newField.Field.Name.Equals(tmpDisplayField.Field.Field.Name)) continue;
		        if (newField.Caption != tmpDisplayField.CustomCaption) continue;
		        if (!string.IsNullOrEmpty(tmpDisplayField.AggregateOption)) continue;
		        if (!string.IsNullOrEmpty(tmpDisplayField.CombineOption)) continue;
		        
                return true;
	        }
	        
	        return false;
        }

        internal void DisplayMoveDown(DisplayField fld)
        {
            DisplayFieldList.MoveItemDown(fld);
        }

        internal void DisplayMoveUp(DisplayField fld)
        {
            DisplayFieldList.MoveItemUp(fld);
        }

        /// <summary>
        /// Removes the field's ErrorList entry before the column, so deleting a placeholder column
        /// also clears its error and allows new display additions again.
        /// </summary>
        internal void DisplayDelete(DisplayField fld)
        {
            ResolveError(fld.Field);
            DisplayFieldList.RemoveItem(fld);
        }

        /// <summary>
        /// Sort entries are added without the duplicate check that display columns get.
        /// </summary>
        private void AddToSort(AvailableField myItem)
        {
            var sortField = new SortField(myItem);
            SortFieldList.Add(sortField);
        }

        internal void SortMoveDown(SortField fld)
        {
            SortFieldList.MoveItemDown(fld);
        }

        internal void SortMoveUp(SortField fld)
        {
            SortFieldList.MoveItemUp(fld);
        }

        /// <summary>
        /// Removes, by reference, the entry that AddError returned for this field; a field without
        /// an ErrorState leaves the list unchanged.
        /// </summary>
        public override void ResolveError(AvailableField field)
        {
            if (field.ErrorState == null) return;
            ErrorList.Remove(field.ErrorState);
        }

        internal void SortDelete(SortField fld)
        {
            SortFieldList.RemoveItem(fld);
        }

        /// <summary>
        /// An override destination from the base class takes precedence. With no tab selected the
        /// destination is Sort; otherwise it is the tab header, which must be a string or the cast
        /// throws.
        /// </summary>
        string ResolveDestination()
        {
            if (!string.IsNullOrEmpty(OverrideDestination)) return OverrideDestination;
            if (m_SelectedDestination == null) return Destination.Sort;
            var result = (string)m_SelectedDestination.Header;
            return result;
        }

        private void MainItem_IncludedSourcesChanged(object sender, EventArgs e)
        {
            ManageIncludedSourcesChanged();
        }

        /// <summary>
        /// Brings AvailableSourceList in line with the IsIncluded flags of the whole source tree,
        /// starting from the roots in SourceList. It runs whenever the root raises
        /// IncludedSourcesChanged and once after each tree rebuild.
        /// </summary>
        private void ManageIncludedSourcesChanged()
        {
            IncludedSourcesChanged_ProcessSourceList(SourceList);
        }

        private void IncludedSourcesChanged_ProcessSourceList(IList<SourceItem> lstSource)
        {
            if (lstSource == null) return;

            foreach (var srcItem in lstSource)
            {
                IncludedSourcesChanged_AddIncludedFields(srcItem);
            }
        }

        /// <summary>
        /// For one tree item, a newly included item gets its AvailableSource, every available table
        /// is collapsed, and the new one becomes SelectedSource if none is selected. An item no
        /// longer included loses its entry in both AvailableSourceList and IncludedSource. The
        /// method then recurses into the item's children, so a whole subtree is handled in one
        /// pass.
        /// </summary>
        private void IncludedSourcesChanged_AddIncludedFields(SourceItem item)
        {
            bool isIncluded = IncludedSource.ContainsKey(item);
            if (item.IsIncluded)
            {
                if (!isIncluded)
                {
                    var src = ResolveAvailableSource(item);
                    CollapseAvailableTables();
                    if (SelectedSource == null)
                    {
                        SelectedSource = src;
                    }
                }
            }
            else if (isIncluded)
            {
                var srcAvai = IncludedSource[item];
                AvailableSourceList.Remove(srcAvai);
                IncludedSource.Remove(item);
            }

            if (item.Children != null)
            {
                IncludedSourcesChanged_ProcessSourceList(item.Children.Original);
            }
        }

        private void CollapseAvailableTables()
        {
            foreach (var item in AvailableSourceList)
            {
                item.IsExpanded = false;
            }
        }

        /// <summary>
        /// Converts the delivery option's related field list and checks it, passing the option's
        /// key field so that the key field's table is required as well.
        /// </summary>
        public bool AreRequiredFieldsSelected_DeliveryOption(DeliveryOptionModel deliveryOption, ErrorResult errorOption)
        {
            var fldLst = CustomInputDefinition.TranslateFieldList(deliveryOption.MetaData.RelatedFieldList);
            return AreRequiredFieldsSelected(deliveryOption.MetaData, fldLst, errorOption, deliveryOption.MetaData.KeyField);
        }

        /// <summary>
        /// Checks an integration's input definitions directly, with no key field.
        /// </summary>
        public bool AreRequiredFieldsSelected_ExternalIntegration(ExternalReportIntegration integrationMetadata, ErrorResult errorOption)
        {
            return AreRequiredFieldsSelected(integrationMetadata, integrationMetadata.InputDefinitionList, errorOption, null);
        }


        /// <summary>
        /// Compares what a delivery option or integration needs with what the report uses. Included
        /// definitions that are not parent filters supply required tables, or bare field names when
        /// no table is given. An integration needs every required table among the report's sources,
        /// and each bare field in some source schema, compared without regard to case; a delivery
        /// option needs just one required table. Fields marked RequiredInDisplay must be display
        /// columns. Gaps are reported as errorOption says; success removes the metadata's ErrorList
        /// entry and returns true.
        /// </summary>
        public bool AreRequiredFieldsSelected(BaseMetaData baseMetadata, List<CustomInputDefinition> relatedFieldList, ErrorResult errorOption, FieldBase keyField)
        {
            try
            {
                bool isDelivery;
                bool isExternal;

                if (baseMetadata.CategoryAsEnum == SystemMetadataCategory.ExternalDelivery)
                {
                    isDelivery = true;
                    isExternal = false;
                }
                else if (baseMetadata.CategoryAsEnum == SystemMetadataCategory.ExternalIntegration)
                {
                    isDelivery = false;
                    isExternal = true;
                }
                else
                {
                    // Only the two external categories are checked; any other category throws an
                    // ApplicationException.
                    throw new ApplicationException("Invalid metadata category for required field check: " + baseMetadata.CategoryAsEnum.ToString());
                }

                var requiredTableSet = new HashSet<string>();
                var requiredFieldSet = new HashSet<string>();

                foreach (CustomInputDefinition requiredFieldItem in relatedFieldList)
                {
                    if (!requiredFieldItem.Setting.ShouldInclude()) continue;
                    if (requiredFieldItem.IsParentFilter) { continue; }

                    FieldBase reqField = requiredFieldItem.RelatedField;
                    string tblName = reqField.Source.SchemaKey;
                    if (string.IsNullOrEmpty(tblName))
                    {
                        requiredFieldSet.Add(reqField.Definition.Name);
                    }
                    else
                    {
                        requiredTableSet.Add(tblName);
                    }
                }

                //all sources selected for report
                var fullSourceSet = GetAllSources();
                //all fields selected for report
                var fullDisplayFieldSet = new HashSet<string>();
                foreach (DisplayField displayField in DisplayFieldList)
                {
                    string fldName = displayField.Field.FullyQualifiedName;
                    fullDisplayFieldSet.Add(fldName);
                }

                string missingTableFields = "";
                var missingTableSet = new HashSet<string>();
                var missingFieldSet = new HashSet<string>();
                var missingDisplayFieldSet = new HashSet<string>();

                // The key field's table must be among the report's sources. Underscores become
                // spaces for the message, so "Tbl_K" is shown as "Tbl K".
                string primarySchemaKey = keyField?.Source?.SchemaKey;
                if (!string.IsNullOrEmpty(primarySchemaKey))
                {
                    if (!fullSourceSet.Contains(primarySchemaKey))
                    {
                        missingTableFields = primarySchemaKey.Replace('_', ' ');
                    }
                }


                string joinWord;
                // For an integration the missing tables are joined with " and ", since each one is
                // needed. A bare field name is satisfied by any selected table whose schema has a
                // column of that name, found by scanning each source's field definitions.
                if (isExternal)
                {
                    joinWord = " and ";
                    foreach (string tblName in requiredTableSet)
                    {
                        if (!fullSourceSet.Contains(tblName))
                        {
                            missingTableSet.Add(tblName);
                        }
                    }
                    foreach (string fldName in requiredFieldSet)
                    {
                        bool found = false;
                        foreach (string tblName in fullSourceSet)
                        {
                            RootDefinition tbl = ApplicationData.GetSchemaItem(tblName);
                            foreach (FieldDefinition fieldDef in tbl.FieldList)
                            {
                                if (string.Compare(fieldDef.Name, fldName, true) == 0)
                                {
                                    found = true;
                                    break;
                                }
                            }
                            if (found)
                            {
                                break;
                            }
                        }
                        if (!found)
                        {
                            missingFieldSet.Add(fldName);
                        }

                    }
                }
                else
                {
                    // Example: required tables {Tbl_A, Tbl_B} with report sources {Tbl_B, Tbl_C}
                    // pass; with sources {Tbl_C} alone, both tables are listed as missing, joined
                    // by " or ".
                    joinWord = " or ";
                    // Ensure at least one table required by any export matches
                    if (!fullSourceSet.Intersect(requiredTableSet).Any())
                    {
                        missingTableSet = requiredTableSet;
                    }
                }

                // Required display fields are gathered by fully qualified name; unlike the table
                // pass above, this pass does not skip parent filters.
                var reqDisplayFld = new HashSet<string>();

                foreach (CustomInputDefinition fieldItem in relatedFieldList)
                {
                    if (!fieldItem.Setting.ShouldInclude()) continue;
                    if (fieldItem.RequiredInDisplay)
                    {
                        reqDisplayFld.Add(fieldItem.RelatedField.FullyQualifiedName);
                    }
                }


                if (reqDisplayFld?.Count() > 0)
                {
                    foreach (CustomInputDefinition fieldItem in relatedFieldList)
                    {
                        FieldBase field = fieldItem.RelatedField;

                        if (reqDisplayFld.Contains(field.FullyQualifiedName))
                        {
                            // A required field without a table is satisfied by any display column
                            // with the same field name; one with a table must match a display
                            // column's fully qualified name exactly.
                            if (string.IsNullOrEmpty(field.Source.SchemaKey))
                            {
                                //account number is not a combined field from two different tables 
                                bool found = false;
                                foreach (DisplayField fld in DisplayFieldList)
                                {
                                    if (fld.Field.Field.Name == field.Definition.Name)
                                    {
                                        found = true;
                                        break;
                                    }
                                }

                                if (!found)
                                {
                                    missingDisplayFieldSet.Add(field.Definition.Name);
                                }
                            }
                            else
                            {
                                if (!fullDisplayFieldSet.Contains(field.FullyQualifiedName))
                                {
                                    missingDisplayFieldSet.Add(field.FullyQualifiedName);
                                }
                            }
                        }
                    }
                }




                // Builds the table part of the message. Example: a delivery option whose key table
                // Tbl_K is missing and whose required tables Tbl_A and Tbl_B are both absent
                // produces a line break, "Tbl K and ", another line break, and "(Tbl A or Tbl B)".
                // Without the key table, each " or " is followed by a line break.
                if (!string.IsNullOrEmpty(missingTableFields))
                {
                    missingTableFields = "\r\n" + missingTableFields;
                }

                if (missingTableSet.Count > 0 && missingTableFields != "")
                {
                    missingTableFields = missingTableFields + " and " + "\r\n" + "(" +
                                     string.Join(joinWord, missingTableSet).Replace('_', ' ') + ")";
                }
                else if (missingTableSet.Count > 0)
                {
                    missingTableFields = "\r\n" + "(" +
                                             string.Join(joinWord + "\r\n", missingTableSet).Replace('_', ' ') + ")";
                }

                if (!string.IsNullOrEmpty(missingTableFields)
                    || missingFieldSet.Count > 0
                    || missingDisplayFieldSet.Count > 0
                )
                {
                    var msg = baseMetadata.Caption + " is missing the following required data: ";

                    if (missingFieldSet.Count > 0)
                    {
                        msg += "\r\n\r\nMissing Fields: \r\n" +
                            string.Join(" \r\n", missingFieldSet).Replace('_', ' ');
                    }
                    if (missingDisplayFieldSet.Count > 0)
                    {
                        msg += "\r\n\r\nMissing Display Fields: \r\n" +
                            string.Join(" \r\n", missingDisplayFieldSet).Replace('_', ' ');
                    }
                    if (!string.IsNullOrEmpty(missingTableFields))
                    {
                        msg += "\r\n\r\nMissing Tables: " + missingTableFields;
                    }

                    // DoNothing matches none of these branches, so the method just returns false.
                    if (errorOption == ErrorResult.ShowError)
                    {
                        MessageBox.Show(msg);
                    }
                    else if (errorOption == ErrorResult.ThrowException)
                    {
                        throw new UniqueException(msg);
                    }
                    else if (errorOption == ErrorResult.AddToErrorList)
                    {
                        AddErrorByKey(baseMetadata.Key, msg);
                    }

                    return false;
                }

                RemoveErrorByKey(baseMetadata.Key);
                return true;
            }
            catch (UniqueException ex)
            {
                // The UniqueException thrown above for ThrowException also lands here and is
                // rethrown unchanged. Other UniqueExceptions raised during the check follow the
                // same errorOption, and DoNothing returns false without any output.
                if (errorOption == ErrorResult.ShowError)
                {
                    MessageBox.Show(ex.Message);
                }
                else if (errorOption == ErrorResult.AddToErrorList)
                {
                    AddErrorByKey(baseMetadata.Key, ex.Message);
                }
                else if (errorOption == ErrorResult.ThrowException)
                {
                    throw;
                }
                return false;
            }
        }


        /// <summary>
        /// AddErrorByKey never adds a second entry for a key: an existing entry gets the new
        /// message, otherwise a keyed entry is added. Repeated checks after each edit therefore
        /// update one line instead of stacking copies.
        /// </summary>
        public void AddErrorByKey(string key, string message)
        {
            var err = TryGetErrorItem(key);
            if (err == null)
            {
                err = new GoodBadItemModel(false, message);
                err.Key = key;
                ErrorList.Add(err);
            }
            else
            {
                err.Message = message;
            }
        }

        /// <summary>
        /// Counterpart of AddErrorByKey: a passing check clears its entry, and a key with no entry
        /// is ignored.
        /// </summary>
        public void RemoveErrorByKey(string key)
        {
            var err = TryGetErrorItem(key);
            if (err != null)
            {
                ErrorList.Remove(err);
            }
        }

        /// <summary>
        /// Linear search by ordinal string equality that returns the first match, or null when none
        /// matches.
        /// </summary>
        private GoodBadItemModel TryGetErrorItem(string key)
        {
            foreach (var err in ErrorList)
            {
                if (string.Equals(err.Key, key))
                {
                    return err;
                }
            }
            return null;
        }

        /// <summary>
        /// Always Collapsed; the getter has no condition.
        /// </summary>
        public Visibility DebugVisibility
        {
            get { return Visibility.Collapsed; }
        }
    }
}
