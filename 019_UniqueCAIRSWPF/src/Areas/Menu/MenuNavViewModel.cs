/*
 * Bindable state for one navigation menu: the root menu item, the selected item and a report menu
 * model, each set through SetPropertyField. OnMenuClicked passes a non-null item on to MenuClicked
 * subscribers, and Settings exposes the navigation settings shared by the whole process.
 */
using System;
using Unique.Bindable;
using Unique.CAIRS.WPF.Areas.Reporting;
using Unique.Utilities.Menu;

namespace Unique.CAIRS.WPF.Areas.Menu
{
    public class MenuNavViewModel : SimpleBasePropertyManager
    {
        private MenuItem m_NavMenu;

        private MenuItem m_SelectedMenu;

        private ReportMenuViewModel m_MenuModel;

        public MenuNavViewModel()
        {
        }

        public NavSettingsViewModel Settings
        {
            // Returns the static shared instance rather than a copy for each menu, so every
            // MenuNavViewModel reads and writes the same settings.
            get { return NavSettingsViewModel.Instance; }
        }

        public event EventHandler<MenuItemEventArgs> MenuClicked;

        public void OnMenuClicked(MenuItem item)
        {
            if (item == null) return;

            if(MenuClicked != null)
            {
                MenuClicked(this, new MenuItemEventArgs(item));
            }
        }


        public MenuItem NavMenu
        {
            get { return m_NavMenu; }
            set { SetPropertyField(ref m_NavMenu, value); }
        }

        public MenuItem SelectedMenu
        {
            get { return m_SelectedMenu; }
            set { SetPropertyField(ref m_SelectedMenu, value); }
        }

        public ReportMenuViewModel MenuModel
        {
            get { return m_MenuModel; }
            set { SetPropertyField(ref m_MenuModel, value); }
        }
    }
}
