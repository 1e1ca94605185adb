/*
 * Loads and shows the connectivity of one network record. A request carrying the record GUID is
 * sent asynchronously, and the completion callback wraps either the result or the failure in a new
 * MultipleConnectivityViewModel, which becomes the DataContext.
 */
namespace Unique.CAIRS.WPF.Areas.Facilities.Connectivity
{
    using System;
    using System.Windows;
    using System.Windows.Controls;

    using Unique.Framework.Connectivity.Model;
    using Unique.Utilities;

    /// <summary>
    /// Interaction logic for NetworkConnectivityViewControl.xaml
    /// </summary>
    public partial class NetworkConnectivityViewControl : UserControl
    {
        public NetworkConnectivityViewControl()
        {
            this.InitializeComponent();
        }

        public MultipleConnectivityViewModel DataViewModel
        {
            get
            {
                return (MultipleConnectivityViewModel)this.DataContext;
            }

            set
            {
                this.DataContext = value;
            }
        }

        public void LoadForNetworkAsync(Guid networkRecordGuid)
        {
            // The ModelState names the request, and its HashTable carries the arguments, here the
            // record GUID under the key GUID.
            var ms = new ModelState("NetworkDevice.LIST.LoadConnectivity");

            ms.HashTable["GUID"] = networkRecordGuid;

             WinController.TransferControlAsync(
                 ref ms,
                 this.LoadForNetworkComplete);
        }

        private void LoadForNetworkComplete(object sender, ModelState e)
        {
            var viewModel = new MultipleConnectivityViewModel();

            try
            {
                // A view model is assigned whether or not loading failed. An exception from the
                // request, or from reading CustomDTOValue, goes into LoadException instead of
                // Data.
                if (e.Exception == null)
                {
                    var data = (MultipleConnectivityModel)e.HashTable["CustomDTOValue"];
                    viewModel.Data = data;
                }
                else
                {
                    viewModel.LoadException = e.Exception;
                }
            }
            catch (Exception ex)
            {
                viewModel.LoadException = ex;
            }

            this.DataViewModel = viewModel;
        }
    }
}
