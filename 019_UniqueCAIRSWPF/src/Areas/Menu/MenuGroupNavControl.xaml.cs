/*
 * User control that hosts the menu navigation, the action list and the favorite report view list,
 * and offers methods that move focus to each section or toggle it. The action and view collapse
 * state is kept in the settings object reached through NavViewModel.Settings. That property
 * returns one static instance, so any MenuNavViewModel sees toggles made here. Two configure
 * buttons open and close separate settings popups.
 */
using System.Windows;
using System.Windows.Controls;
using Unique.Bindable;
using Unique.CAIRS.Common.Controller;
using Unique.CAIRS.Common.Model.Profile;
using Unique.CAIRS.Common.Model.Reporting;
using Unique.CAIRS.WPF.Areas.Reporting;
using Unique.Common.Authorization;
using Unique.CUtil;
using Unique.DTO.Table.AuthActionDetailTable;
using Unique.DTO.Table.UserReportDetailTable;
using Unique.Framework.Storage;
using Unique.Utilities.Menu;

namespace Unique.CAIRS.WPF.Areas.Menu
{
    /// <summary>
    /// Interaction logic for MenuGroupNavControl.xaml
    /// </summary>
    public partial class MenuGroupNavControl : UserControl
    {
        public static readonly DependencyProperty NavViewModelProperty = DependencyProperty.Register(nameof(NavViewModel), typeof(MenuNavViewModel), typeof(MenuGroupNavControl), new PropertyMetadata());
        public MenuGroupNavControl()
        {
            InitializeComponent();

            // Each control gets its own view model, but that view model's Settings still points at
            // the single shared NavSettingsViewModel.
            NavViewModel = new MenuNavViewModel();

        }

        public MenuNavViewModel NavViewModel
        {
            get { return (MenuNavViewModel)GetValue(NavViewModelProperty); }
            set { SetValue(NavViewModelProperty, value); }
        }

        public void FocusOnMenuNavigation()
        {
            this.cntMenuNavigation.FocusOnMenuNavigation();
        }

        public void FocusOnActionList()
        {
            // Expands the action list before focusing it, so the list is shown when it takes
            // focus; the check skips the write when it is already expanded.
            if (this.NavViewModel.Settings.ActionCollapsed) this.NavViewModel.Settings.ActionCollapsed = false;
            this.cntActionList.FocusOnActionList();
        }

        public void FocusOnViewList()
        {
            if (this.NavViewModel.Settings.ViewCollapsed) this.NavViewModel.Settings.ViewCollapsed = false;
            this.cntFavoriteReportViewList.FocusOnViewList();
        }

        public void ToggleMenuNavigation()
        {
            this.cntMenuNavigation.ToggleMenuNavigation();
        }

        public void ToggleActionList()
        {
            // Flips the shared flag; its setter then recomputes ActionHeight, which resizes the
            // list's row.
            this.NavViewModel.Settings.ActionCollapsed = !this.NavViewModel.Settings.ActionCollapsed;
        }

        public void ToggleViewList()
        {
            this.NavViewModel.Settings.ViewCollapsed = !this.NavViewModel.Settings.ViewCollapsed;
        }

        private void btnConfigureMenu_Click(object sender, RoutedEventArgs e)
        {
            // Each click flips the popup; focus is given only when it opens, so the popup can take
            // keyboard input right away.
            popSettings.IsOpen = !popSettings.IsOpen;

            if (popSettings.IsOpen) popSettings.Focus();
        }
        private void btnConfigureReport_Click(object sender, RoutedEventArgs e)
        {
            popReportSettings.IsOpen = !popReportSettings.IsOpen;

            if (popReportSettings.IsOpen) popReportSettings.Focus();
        }
    }
}
