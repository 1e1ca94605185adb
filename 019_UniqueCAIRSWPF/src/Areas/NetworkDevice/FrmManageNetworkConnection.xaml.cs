/*
 * Window for creating and removing network connections, acting as a thin shell over
 * ManageConnectionViewModel. ShowForm builds and initializes the view model, optionally from a
 * passed DTOBasic. It sets that view model as DataContext and shares it with the trunk and access
 * port controls. List clicks, save, disconnect and reset are all forwarded to it.
 */
using System.Windows;
using System.Windows.Forms.Integration;
using Unique.CAIRS.WPF.Base;
using Unique.CAIRS.WPF.Helper;
using Unique.DTO.View.Connectivity;

namespace Unique.CAIRS.WPF.Areas.NetworkDevice
{
    /// <summary>
    /// Interaction logic for FrmManageNetworkConnection.xaml
    /// </summary>
    public partial class FrmManageNetworkConnection : Window
    {
        public FrmManageNetworkConnection()
        {
            InitializeComponent();
            ElementHost.EnableModelessKeyboardInterop(this);

            // Starts keyboard focus in the access list's search box.
            FocusHelper.SetFocus(this, this.cntAccessList.txtSearch);
        }

        public void ShowForm(DTOBasic dtoCross = null)
        {
            ManageConnectionViewModel viewModel = new ManageConnectionViewModel();
            viewModel.Initialize(dtoCross);
            this.ViewModel = viewModel;

            // Both port controls hold the same view model instance as the window, so all three
            // work on one shared state.
            cntConnection.cntTrunkPort.ConnectionViewModel = viewModel;
            cntConnection.cntAccessPort.ConnectionViewModel = viewModel;
            this.Show();
        }

        /// <summary>
        /// Reads and writes DataContext directly; it is null until ShowForm has run, and every
        /// handler below relies on it being set.
        /// </summary>
        public ManageConnectionViewModel ViewModel
        {
            get { return (ManageConnectionViewModel)this.DataContext; }
            set { this.DataContext = value; }
        }

        private void CntTrunkList_ItemClick(object sender, RoutedEventArgs e)
        {
            ViewModel.TrunkItemClick(sender, e);
           
        }

        private void CntTrunkFilterList_ItemClick(object sender, RoutedEventArgs e)
        {
            ViewModel.TrunkFilterClick(sender, e);
        }

        private void CntAccessList_ItemClick(object sender, RoutedEventArgs e)
        {
            ViewModel.AccessItemClick(sender, e);
        }

        private void CntAccessFilterList_ItemClick(object sender, RoutedEventArgs e)
        {
            ViewModel.AccessFilterClick(sender, e);
        }

        private void BtnClose_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        private void BtnSaveConnection_Click(object sender, RoutedEventArgs e)
        {
            this.ViewModel.SaveNewConnection();
        }

        private void BtnDisconnect_Click(object sender, RoutedEventArgs e)
        {
            this.ViewModel.Disconnect();
        }

        private void BtnResetForm_Click(object sender, RoutedEventArgs e)
        {
            // Re-initializes the existing view model instead of creating a new one, so the port
            // controls wired in ShowForm keep pointing at it. It is called without the DTOBasic
            // that ShowForm may have passed.
            this.ViewModel.Initialize(null);
        }
    }
}
