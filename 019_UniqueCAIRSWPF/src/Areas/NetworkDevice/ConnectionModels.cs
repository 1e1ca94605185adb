using System;
using System.ComponentModel;
using System.Windows;
using Unique.Bindable;
using Unique.DTO.Table.NetworkDevicePort;
using Unique.Framework.NetworkDevice;
using Unique.Meta.Primitive;
using Unique.Utilities;

// The screen-side models of the port connection screen (FrmManageNetworkConnection /
// ManageConnectionViewModel): the request to show a row the lists do not hold yet, the port/jack
// filter both lists share, and the connection being made. The models the server shares
// (PortConnectionModel, SingleConnectedPortModel, AdapterDropModel, CrossJackDropModel) are in 021
// Framework/NetworkDevice.
namespace Unique.CAIRS.WPF.Areas.NetworkDevice
{
    /// <summary>A row the screen is asked to show on one side (a level or port picked in the connection pane).</summary>
    public class PartialItemRequestedEventArgs : EventArgs
    {
        public PartialItemRequestedEventArgs(PortMode portMode, NetworkDropModel partialItem)
        {
            PortMode = portMode;
            PartialItem = partialItem;
        }

        public PortMode PortMode { get; private set; }

        public NetworkDropModel PartialItem { get; private set; }

        /// <summary>
        /// The request that loads the whole row ("NetworkDevicePort.LIST.LoadSinglePort": the row
        /// under "CustomValueRaw", the side under "Device_Port_Mode"; the row comes back in
        /// "ReturnValue").
        /// </summary>
        public ModelState BuildModelState()
        {
            var state = new ModelState("NetworkDevicePort.LIST.LoadSinglePort");
            state.HashTable["CustomValueRaw"] = PartialItem;
            state.HashTable["Device_Port_Mode"] = PortMode;
            return state;
        }
    }

    /// <summary>
    /// The filter the port list and the jack list share (kept in a local JSON file): whether ports
    /// and whether jacks are listed. The drill-down levels above them are always listed.
    /// </summary>
    [Serializable]
    public class PortJackSharedFilter : ISearchCollectionFilter
    {
        private bool m_ShowPorts = true;
        private bool m_ShowJacks = true;

        [field: NonSerialized]
        public event PropertyChangedEventHandler FilterChanged;

        public bool ShowPorts
        {
            get { return m_ShowPorts; }
            set { if (m_ShowPorts != value) { m_ShowPorts = value; OnFilterChanged(nameof(ShowPorts)); } }
        }

        public bool ShowJacks
        {
            get { return m_ShowJacks; }
            set { if (m_ShowJacks != value) { m_ShowJacks = value; OnFilterChanged(nameof(ShowJacks)); } }
        }

        public bool Include(object item)
        {
            var row = item as NetworkDropModel;
            if (row == null) return true;
            if (row.RecordType == PortDrilldownLoader.PortRecordType) return ShowPorts;
            if (row.RecordType == PortDrilldownLoader.CrossConnectRecordType) return ShowJacks;
            return true;
        }

        private void OnFilterChanged(string propertyName)
        {
            FilterChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
    }

    /// <summary>
    /// The connection being made between the access side and the trunk side of the screen. The
    /// connection pane lists the two ports or jacks picked and the levels shown on each side; a
    /// click on one of them asks the screen (PartialItemRequested) to show it on its side.
    /// </summary>
    public class NewConnectionViewModel : BasePropertyManager
    {
        private readonly ManageConnectionViewModel m_owner;

        public NewConnectionViewModel(ManageConnectionViewModel owner)
        {
            m_owner = owner;
            m_Data = new PortConnectionModel();
        }

        public event EventHandler<PartialItemRequestedEventArgs> PartialItemRequested;

        private PortConnectionModel m_Data;
        public PortConnectionModel Data
        {
            get { return m_Data; }
            set { SetPropertyField(ref m_Data, value ?? new PortConnectionModel()); }
        }

        private PortJackSharedFilter m_SharedFilter;
        public PortJackSharedFilter SharedFilter
        {
            get { return m_SharedFilter; }
            set { SetPropertyField(ref m_SharedFilter, value); }
        }

        private NetworkDropModel m_TrunkFilter;
        /// <summary>The level the trunk side shows (null: the root).</summary>
        public NetworkDropModel TrunkFilter
        {
            get { return m_TrunkFilter; }
            set { SetPropertyField(ref m_TrunkFilter, value); }
        }

        private NetworkDropModel m_AccessFilter;
        /// <summary>The level the access side shows (null: the root).</summary>
        public NetworkDropModel AccessFilter
        {
            get { return m_AccessFilter; }
            set { SetPropertyField(ref m_AccessFilter, value); }
        }

        /// <summary>
        /// Rows that cannot be picked or drilled into: none, the "Loading ..." row (no record), and
        /// a port whose connection is being saved.
        /// </summary>
        public static bool IgnoreFilter(NetworkDropModel filter)
        {
            if (filter == null) return true;
            if (filter.Key == Guid.Empty && string.IsNullOrEmpty(filter.RecordType)) return true;
            return filter.IsSaving;
        }

        /// <summary>
        /// Throws a UniqueException (shown as "Connection Not Complete") unless both sides hold a
        /// port or jack and they are two different records.
        /// </summary>
        public void Validate()
        {
            var access = Data?.Access?.Port;
            var trunk = Data?.Trunk?.Port;
            if (access == null) throw new UniqueException("Please select the access port or jack of the connection.");
            if (trunk == null) throw new UniqueException("Please select the trunk port or jack of the connection.");
            if (!ManageConnectionViewModel.IsPortOrJack(access)) throw new UniqueException("The access side must be a port or a jack.");
            if (!ManageConnectionViewModel.IsPortOrJack(trunk)) throw new UniqueException("The trunk side must be a port or a jack.");
            if (access.Compare(trunk)) throw new UniqueException("A port or jack cannot be connected to itself.");
        }

        /// <summary>A port or jack of the connection pane was clicked: it is shown on the side it belongs to.</summary>
        public void ConnectionClick(object sender, RoutedEventArgs e)
        {
            var item = ItemFromSender(sender);
            if (item == null) return;
            if (item.Compare(Data?.Access?.Port)) RaisePartialItemRequested(PortMode.Access, item);
            else if (item.Compare(Data?.Trunk?.Port)) RaisePartialItemRequested(PortMode.Trunk, item);
        }

        /// <summary>A level of the connection pane was clicked: the side whose level it is drills back to it.</summary>
        public void FilterClick(object sender, RoutedEventArgs e)
        {
            var item = ItemFromSender(sender);
            if (item == null || IgnoreFilter(item)) return;
            if (OnPathOf(item, AccessFilter)) RaisePartialItemRequested(PortMode.Access, item);
            else if (OnPathOf(item, TrunkFilter)) RaisePartialItemRequested(PortMode.Trunk, item);
        }

        private static bool OnPathOf(NetworkDropModel item, NetworkDropModel level)
        {
            if (level == null) return false;
            foreach (var step in level.CreateFilterList())
            {
                if (step.Compare(item)) return true;
            }
            return false;
        }

        private void RaisePartialItemRequested(PortMode portMode, NetworkDropModel item)
        {
            PartialItemRequested?.Invoke(this, new PartialItemRequestedEventArgs(portMode, item));
        }

        private static NetworkDropModel ItemFromSender(object sender)
        {
            return sender as NetworkDropModel ?? (sender as FrameworkElement)?.DataContext as NetworkDropModel;
        }
    }
}
