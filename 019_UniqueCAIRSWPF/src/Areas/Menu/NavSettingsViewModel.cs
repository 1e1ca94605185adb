/*
 * Holds the navigation panel's layout settings as one shared instance that is loaded from and
 * saved to a local JSON file. Instance builds it lazily on first access and falls back to a
 * default object when loading throws or yields null; only after that does it turn saving on. From
 * then on, every OnPropertyChanged call tries to save the whole object. Collapse and visibility
 * setters recompute the matching GridLength heights through ResolveHeight, while transient UI
 * state is marked JsonIgnore.
 */
using System;
using System.Security;
using System.Windows;
using System.Windows.Forms;
using Newtonsoft.Json;
using Unique.Bindable;
using Unique.Framework.Storage;
using Unique.Utilities.Menu;
using MenuItem = Unique.Utilities.Menu.MenuItem;

namespace Unique.CAIRS.WPF.Areas.Menu
{
    public class NavSettingsViewModel : SimpleBasePropertyManager
    {
        /// <summary>
        /// Stays false while the constructor and deserialization run their setters, so the height
        /// updates and restored values they raise do not write the file back; Instance sets it to
        /// true once the object is ready.
        /// </summary>
        private bool IsLoaded;

        private const string mc_ConfigFileName = "UserMenuReportConfig.json";

        private static NavSettingsViewModel m_Instance;
        /// <summary>
        /// JSON text that the load call writes into its ref argument; it is passed by reference to
        /// every later save call.
        /// </summary>
        private string PrevJsonData;

        private bool m_ActionCollapsed;

        private bool m_ViewCollapsed;

        private bool m_IsTooltipOpen;

        private Form m_ActiveMenuForm;

        private MenuItem m_ActiveMenuItem;

        private Visibility m_ActionVisibility;

        private GridLength m_ActionHeight;

        private Visibility m_ViewVisibility;

        private GridLength m_ViewHeight;

        private bool m_NavCollapsed;

        private GridLength m_NavHeight;

        private ShowFocusOption m_ShowSort;

        private ShowFocusOption m_ShowFavoriteButton;

        private ShowFocusOption m_ReportShowSort;

        private ShowFocusOption m_ReportShowFavoriteButton;

        /// <summary>
        /// Private, so code outside the class goes through Instance. The constructor fills in the
        /// three heights from the default flags: for example, ActionCollapsed false and
        /// ActionVisibility at its default Visible give an ActionHeight of 1*.
        /// </summary>
        private NavSettingsViewModel()
        {
            this.SetInitialValues();
        }

        private void SetInitialValues()
        {
            this.ResolveViewHeight();
            this.ResolveActionHeight();
            this.ResolveNavHeight();
        }

        public static NavSettingsViewModel Instance
        {
            get
            {
                if (m_Instance == null)
                {
                    try
                    {
                        string StringData = string.Empty;
                        m_Instance = LocalJsonStorage.GetObject<NavSettingsViewModel>(mc_ConfigFileName, ref StringData);

                        m_Instance.PrevJsonData = StringData;
                    }
                    catch (Exception exp)
                    {
                        // Any exception from loading falls back to default settings, and the
                        // exception is discarded.
                        m_Instance = new NavSettingsViewModel();
                    }
                    
                    // Covers a load that returns null without throwing.
                    if (m_Instance == null)
                    {
                        m_Instance = new NavSettingsViewModel();
                    }

                    // Enabled only after the instance is complete, so the setters that run during
                    // loading never trigger a save.
                    m_Instance.IsLoaded = true;
                }

                return m_Instance;
            }
        }

        protected override void OnPropertyChanged(string propertyName = null)
        {
            base.OnPropertyChanged(propertyName);

            // Every change after load saves the whole object. This includes JsonIgnore properties
            // such as ActionHeight, which start a save even though they are left out of the
            // written data.
            if (IsLoaded)
            {
                LocalJsonStorage.TrySaveObject(mc_ConfigFileName, this, ref PrevJsonData);
            }
        }

        public bool ActionCollapsed
        {
            get { return m_ActionCollapsed; }
            set
            {
                // The height is recomputed only when SetPropertyField reports that the value
                // actually changed.
                if (SetPropertyField(ref m_ActionCollapsed, value))
                {
                    this.ResolveActionHeight();
                }
            }
        }

        public bool ViewCollapsed
        {
            get { return m_ViewCollapsed; }
            set
            {
                if (SetPropertyField(ref m_ViewCollapsed, value))
                {
                    this.ResolveViewHeight();
                }
            }
        }

        /// <summary>
        /// JsonIgnore keeps this transient state out of the saved file. The setter bypasses
        /// SetPropertyField, so it raises no change notification and causes no save.
        /// </summary>
        [JsonIgnore]
        public bool IsTooltipOpen
        {
            get { return m_IsTooltipOpen; }
            set { m_IsTooltipOpen = value; }
        }

        [JsonIgnore]
        public Form ActiveMenuForm
        {
            get { return m_ActiveMenuForm; }
            set
            {
                m_ActiveMenuForm = value;
            }
        }

        [JsonIgnore]
        public MenuItem ActiveMenuItem
        {
            get { return m_ActiveMenuItem; }
            set
            {
                // Moves the IsActive and IsFocused flags from the previous item to the new one.
                // Setting the same item again leaves both untouched, and setting null only clears
                // the previous item.
                MenuItem preMenuItem = m_ActiveMenuItem;

                if(SetPropertyField(ref m_ActiveMenuItem, value))
                {
                    if(preMenuItem != null)
                    {
                        preMenuItem.IsActive = false;
                        preMenuItem.IsFocused = false;
                    }
                    if(value != null)
                    {
                        value.IsActive = true;
                        value.IsFocused = true;
                    }
                }
            }
        }

        [JsonIgnore]
        public Visibility ActionVisibility
        {
            get { return m_ActionVisibility; }
            set
            {
                // A change in visibility also resizes the row: for example, Collapsed while
                // ActionCollapsed is false turns 1* into Auto.
                if (SetPropertyField(ref m_ActionVisibility, value))
                {
                    this.ResolveActionHeight();
                }
            }
        }

        private void ResolveActionHeight()
        {
            this.ActionHeight = this.ResolveHeight(this.ActionCollapsed, this.ActionVisibility);
        }

        [JsonIgnore]
        public GridLength ActionHeight
        {
            get { return m_ActionHeight; }
            set
            {
                SetPropertyField(ref m_ActionHeight, value);
            }
        }

        [JsonIgnore]
        public Visibility ViewVisibility
        {
            get { return m_ViewVisibility; }
            set
            {
                if (SetPropertyField(ref m_ViewVisibility, value))
                {
                    this.ResolveViewHeight();
                }
            }
        }

        private void ResolveViewHeight()
        {
            this.ViewHeight = this.ResolveHeight(this.ViewCollapsed, this.ViewVisibility);   
        }

        [JsonIgnore]
        public GridLength ViewHeight
        {
            get { return m_ViewHeight; }
            set
            {
                SetPropertyField(ref m_ViewHeight, value);
            }
        }

        [JsonIgnore]
        public bool NavCollapsed 
        {
            get { return m_NavCollapsed; }
            set
            {
                if (SetPropertyField(ref m_NavCollapsed, value))
                {
                    this.ResolveNavHeight();
                }
            }
        }

        private void ResolveNavHeight()
        {
            // The nav area has no visibility setting, so Visible is passed and only NavCollapsed
            // decides: false gives 1* and true gives Auto.
            this.NavHeight = this.ResolveHeight(this.NavCollapsed, Visibility.Visible);
        }

        [JsonIgnore]
        public GridLength NavHeight
        {
            get { return m_NavHeight; }
            set
            {
                SetPropertyField(ref m_NavHeight, value);
            }
        }

        /// <summary>
        /// Only a group that is both expanded and visible takes a share of the remaining space as
        /// 1*; collapsed or hidden groups shrink to Auto. For example, (false, Hidden) gives Auto
        /// and (false, Visible) gives 1*.
        /// </summary>
        private GridLength ResolveHeight(bool isCollapsed, Visibility groupVisibility)
        {
            if (isCollapsed)
            {
                return GridLength.Auto;
            }
            else if(groupVisibility == Visibility.Visible)
            {
                return new GridLength(1, GridUnitType.Star);
            }
            else
            {
                return GridLength.Auto;
            }
        }

        /// <summary>
        /// Unlike the JsonIgnore properties, these four options are written to the settings file.
        /// </summary>
        public ShowFocusOption ShowSort
        {
            get { return m_ShowSort; }
            set { SetPropertyField(ref m_ShowSort, value); }
        }

        public ShowFocusOption ShowFavoriteButton
        {
            get { return m_ShowFavoriteButton; }
            set { SetPropertyField(ref m_ShowFavoriteButton, value); }
        }

        public ShowFocusOption ReportShowSort
        {
            get {
                return m_ReportShowSort;
            }
            set
            {
                SetPropertyField(ref m_ReportShowSort, value);
            }
        }

        public ShowFocusOption ReportShowFavoriteButton
        {
            get {
                return m_ReportShowFavoriteButton;
            }
            set
            {
                SetPropertyField(ref m_ReportShowFavoriteButton, value);
            }
        }

    }
}
