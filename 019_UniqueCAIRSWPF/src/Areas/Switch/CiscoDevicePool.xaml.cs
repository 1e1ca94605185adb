/*
 * Hosts the device pool list for one switch. Load fetches the pools through WinController and
 * wraps them into a fresh view model, which becomes the DataContext. Save sends back only the
 * changed wrappers, together with the switch GUID kept from the last Load. Button clicks either
 * toggle inclusion for every row or are passed to the owner as an event.
 */
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using Unique.CAIRS.WPF.Util;
using Unique.DTO.Model;
using Unique.DTO.Table.CiscoDevicePool;
using Unique.Utilities;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    /// <summary>
    /// Interaction logic for CiscoDevicePool.xaml
    /// </summary>
    public partial class CiscoDevicePool : UserControl
    {
        /// <summary>
        /// Set by Load and reused by Save, so changes are saved under the switch that was most
        /// recently loaded.
        /// </summary>
        private Guid m_switchGuid;

        public CiscoDevicePool()
        {
            InitializeComponent();

            // Gives the bindings a view model before any Load, so HasChanges reads the still-null
            // list as having no changes.
            this.ViewModel = new DevicePoolViewModel();
        }

        /// <summary>
        /// Stored only in DataContext, so assigning a new view model rebinds the whole XAML view.
        /// </summary>
        private DevicePoolViewModel ViewModel
        {
            get
            {
                return (DevicePoolViewModel)this.DataContext;
            }
            set
            {
                this.DataContext = value;
            }
        }

        public void Load(Guid switchGuid)
        {
            m_switchGuid = switchGuid;

            // A fresh view model on each Load drops the previous list and any earlier LoadError
            // before the request runs.
            this.ViewModel = new DevicePoolViewModel();

            ModelState modelState = new ModelState("CiscoDevicePool.LIST.LoadDevicePools");
            modelState.HashTable["GUID"] = switchGuid;

            try
            {
                // This call is synchronous, and AfterLoadData runs only if it returns without
                // throwing. A failure from either call is kept in LoadError, which hides the data
                // panel and shows the error panel.
                WinController.TransferControl(ref modelState);

                AfterLoadData(modelState);

            }
            catch (Exception ex)
            {
                ViewModel.LoadError = ex;
            }

        }

        public void AfterLoadData(ModelState modelData)
        {
            // Expects the response to hold a List<DTOBasic> under "DTOList". A missing key or
            // another type throws, and Load records that as LoadError.
            List<DTOBasic> dtoList = (List<DTOBasic>)modelData.HashTable["DTOList"];
            List<DTOStateWrapper<DTOBasic>> dtoWrapped = Unique.DTO.Model.DTOWrapperFactory.CreateList(dtoList, true);
            // Assigning a new collection sets DataVisible back to visible.
            this.ViewModel.List = new System.Collections.ObjectModel.ObservableCollection<DTOStateWrapper<DTOBasic>>(dtoWrapped);
        }

        public bool Save()
        {
            // Having nothing to send counts as a successful save.
            if (!this.HasChanges) return true;

            ModelState modelData = new ModelState("CiscoDevicePool.UPDATE.SaveDevicePool");
            // Only changed wrappers are sent; for example, two edited pools out of ten give a list
            // of two.
            modelData.HashTable["DTOList"] = this.ViewModel.GetChanges();
            modelData.HashTable["GUID"] = m_switchGuid;

            try
            {
                WinController.TransferControl(ref modelData);
                return true;
            }
            catch (Exception ex)
            {
                // The error is shown here and reported as false instead of reaching the caller.
                Message.ShowError(ex);
                return false;
            }
        }

        public bool HasChanges
        {
            get
            {
                return this.ViewModel.HasDTOChanges;
            }
        }

        public event EventHandler ImportDevicePoolClicked;

        private void btnImportDevicePool_Click(object sender, RoutedEventArgs e)
        {
            // Raised with the button's own sender and arguments; with no subscriber the click does
            // nothing.
            if (ImportDevicePoolClicked != null)
            {
                ImportDevicePoolClicked(sender, e);
            }
        }

        private void btnToggleInclude_Click(object sender, RoutedEventArgs e)
        {
            this.ViewModel.ToggleIncludeInSwitch();
        }
    }
}
