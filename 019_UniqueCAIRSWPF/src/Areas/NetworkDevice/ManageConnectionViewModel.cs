/*
 * Drives a two-sided picker for creating or removing a network connection between an access port
 * or jack and a trunk port or jack. Each side keeps a breadcrumb list of drill-down filters and a
 * searchable list of child items. Clicking a non-leaf item requests its children asynchronously
 * under a fresh Guid key, and LoadDropdownCompleted uses the per-side key sets to decide which
 * list a response fills. Selected leaves go into NewConnection.Data. Saving or disconnecting first
 * snapshots that data and marks the chosen ports as saving, then resets NewConnection; the
 * completion callback swaps the reloaded ports back into the lists. A shared filter is read from
 * and written to local JSON storage and applied to both lists.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using Unique.Bindable;
using Unique.CoreBase.Root.Interfaces;
using Unique.DTO.Nonpublic;
using Unique.DTO.Table.NetworkDevicePort;
using Unique.DTO.View.Connectivity;
using Unique.Framework.NetworkDevice;
using Unique.Framework.Storage;
using Unique.Meta.Primitive;
using Unique.Utilities;
using DTOBasic = Unique.DTO.View.Connectivity.DTOBasic;

namespace Unique.CAIRS.WPF.Areas.NetworkDevice
{
    // http://stackoverflow.com/questions/15512918/event-bindings-to-a-mvvm-model
    public class ManageConnectionViewModel : BasePropertyManager
    {
        /// <summary>
        /// Local storage file name under which the shared port/jack filter is read at construction
        /// and rewritten on every change.
        /// </summary>
        private const string mc_fileSharedFilterJson = "PortFilterShared.JSON";

        public ManageConnectionViewModel()
        {
            // Starts true, so the first access drill-down also drives the trunk side until
            // something turns syncing off.
            m_SyncTrunkAndAccess = true;
            TrunkAsyncKey = new HashSet<Guid>();
            TrunkFilterList = new ObservableCollection<NetworkDropModel>();

            AccessAsyncKey = new HashSet<Guid>();
            AccessFilterList = new ObservableCollection<NetworkDropModel>();

            // Returns the stored filter or a default instance, so SharedFilter is expected to be
            // non-null before the handler is attached.
            SharedFilter = LocalJsonStorage.GetObjectOrDefault<PortJackSharedFilter>(mc_fileSharedFilterJson);
            SharedFilter.FilterChanged += SharedFilter_FilterChanged;
        }

        private ObservableCollection<AdapterDropModel> m_AdapterList;
        public ObservableCollection<AdapterDropModel> AdapterList
        {
            get { return m_AdapterList; }
            set
            {
                // Replaced whenever a dropdown response carries a "NetworkDeviceAdapterType" list;
                // a response without one leaves the previous adapters in place.
                SetPropertyField(ref m_AdapterList, value, "AdapterList");
            }
        }

        #region shared filter

        private void SharedFilter_FilterChanged(object sender, System.ComponentModel.PropertyChangedEventArgs e)
        {
            // Persists the whole filter after each property change, so the next construction of
            // this view model restores the same filter.
            LocalJsonStorage.TrySaveObject<PortJackSharedFilter>(mc_fileSharedFilterJson, SharedFilter, false);
        }

        private PortJackSharedFilter m_SharedFilter;
        public PortJackSharedFilter SharedFilter
        {
            get { return m_SharedFilter; }
            set
            {
                // Passed on to the current NewConnection here; ResetNewConnection hands it to each
                // newly created one.
                m_SharedFilter = value;
                if (NewConnection != null)
                {
                    NewConnection.SharedFilter = m_SharedFilter;
                }
            }
        }
        #endregion

        /// <param name="dtoCross">If provided, port data will filter based on the port provided.</param>
        public void Initialize(DTOBasic dtoCross = null)
        {
            // Both breadcrumb lists are cleared and both port lists show the loading placeholder
            // until the responses arrive.
            TrunkFilterList = new ObservableCollection<NetworkDropModel>();
            TrunkList = ReturnAsLoading();

            AccessFilterList = new ObservableCollection<NetworkDropModel>();
            AccessList = ReturnAsLoading();

            // A cross-connect with a building triggers one targeted load per side through the
            // DTOBasic overload, which registers each key itself; syncing is turned off because
            // the two sides are loaded separately.
            if ((dtoCross?.BuildingGUID ?? Guid.Empty) != Guid.Empty)
            {
                // do full load
                SyncTrunkAndAccess = false;

                LoadDropdown(dtoCross, PortMode.Access);
                LoadDropdown(dtoCross, PortMode.Trunk);
            }
            else
            {
                // With two nulls the call binds to the NetworkDropModel/PortMode? overload,
                // because null cannot convert to the non-nullable PortMode. No mode is sent, so
                // the completion fills both lists from the same root data.
                LoadDropdown(null, null);
            }

            // Every Initialize ends with a fresh NewConnection whose event handler is attached.
            ResetNewConnection();
        }

        private void ResetNewConnection()
        {
            if (NewConnection != null)
            {
                // Detaches the handler from the outgoing instance so it no longer calls back into
                // this view model.
                NewConnection.PartialItemRequested -= NewConnection_PartialItemRequested;
            }

            NewConnection = new NewConnectionViewModel(this);
            NewConnection.SharedFilter = SharedFilter;

            NewConnection.PartialItemRequested += NewConnection_PartialItemRequested;
        }

        /// <summary>
        /// Tries to resolve a partial item against the list that is already loaded for its side.
        /// Only when no match is found does it ask the controller to load the full item, with
        /// AfterPortLoaded handling the result.
        /// </summary>
        private void NewConnection_PartialItemRequested(object sender, PartialItemRequestedEventArgs e)
        {
            if (e.PortMode == PortMode.Access)
            {
                if (TrySetAccessPort(e.PartialItem)) { return; }
            }
            else
            {
                if (TrySetTrunkPort(e.PartialItem)) { return; }
            }

            var state = e.BuildModelState();
            WinController.TransferControlAsync(ref state, AfterPortLoaded);
        }

        private bool TrySetAccessPort(NetworkDropModel matchItem)
        {
            var found = TrySetMatchingItem(matchItem, AccessList);
            if (found != null)
            {
                NewConnection.Data.Access.Port = found;
                return true;
            }
            return false;
        }

        private bool TrySetTrunkPort(NetworkDropModel matchItem)
        {
            var found = TrySetMatchingItem(matchItem, TrunkList);
            if (found != null)
            {
                NewConnection.Data.Trunk.Port = found;
                return true;
            }
            return false;
        }

        /// <summary>
        /// On success, marks the loaded item selected and compares it first with the access port,
        /// then with the trunk port. The matching side gets the loaded item and drills into its
        /// Parent. That load's completion calls TrySet*Port again, which selects the item in the
        /// refreshed list. If neither side matches, the item is only flagged as selected.
        /// </summary>
        private void AfterPortLoaded(object sender, ModelState e)
        {
            if (e.Exception != null)
            {
                MessageBox.Show("Failed to load port or jack: " + e.Exception.ToString());
            }
            else
            {
                NetworkDropModel matchItem = (NetworkDropModel)e.HashTable["ReturnValue"];
                matchItem.IsSelected = true;
                if (matchItem.Compare(NewConnection.Data.Access.Port))
                {
                    NewConnection.Data.Access.Port = matchItem;
                    AccessItemClick(matchItem.Parent);
                }
                else if (matchItem.Compare(NewConnection.Data.Trunk.Port))
                {
                    NewConnection.Data.Trunk.Port = matchItem;
                    TrunkItemClick(matchItem.Parent);
                }
            }
        }

        #region save and disconnect

        /// <summary>
        /// Validate throws UniqueException when the connection is incomplete, which is reported as
        /// an information box before anything is sent or reset.
        /// </summary>
        public void SaveNewConnection()
        {
            try
            {
                NewConnection.Validate();

                // https://msdn.microsoft.com/en-us/library/aa970268(v=vs.110).aspx
                var state = new ModelState("NetworkDevicePort.UPDATE.Connection");
                // The snapshot comes from the current NewConnection before ResetNewConnection
                // replaces it. The completion callback reads the same "Data" entry back to find
                // the ports it must reload.
                state.HashTable["Data"] = NewConnection.Data.Clone();

                // Records both chosen ports in DictSaving. ReloadSavedPort later acts only on
                // ports found there.
                SetConnectedPortsAsSaving();
                ResetNewConnection();

                // only after above went well, start to save ...
                WinController.TransferControlAsync(ref state, SaveNewConnectionComplete);

            }
            catch (UniqueException oe)
            {
                MessageBox.Show(oe.Message, "Connection Not Complete", MessageBoxButton.OK, MessageBoxImage.Information);
            }
            catch (Exception e)
            {
                WPF.Util.Message.ShowError(e);
            }
        }

        /// <summary>
        /// Follows the same sequence as SaveNewConnection but sends a delete request, and it does
        /// not call Validate first.
        /// </summary>
        internal void Disconnect()
        {
            try
            {
                // https://msdn.microsoft.com/en-us/library/aa970268(v=vs.110).aspx
                var state = new ModelState("NetworkDevicePort.DELETE.Disconnect");
                state.HashTable["Data"] = NewConnection.Data.Clone();

                SetConnectedPortsAsSaving();
                ResetNewConnection();

                // only after above went well, start to save ...
                WinController.TransferControlAsync(ref state, DisconnectComplete);

            }
            catch (UniqueException oe)
            {
                MessageBox.Show(oe.Message, "Connection Not Complete", MessageBoxButton.OK, MessageBoxImage.Information);
            }
            catch (Exception e)
            {
                WPF.Util.Message.ShowError(e);
            }
        }

        private void DisconnectComplete(object sender, ModelState e)
        {
            this.ReloadSavedPorts(sender, e, "Failed to remove existing connection: \n");
        }

        private void SaveNewConnectionComplete(object sender, ModelState e)
        {
            this.ReloadSavedPorts(sender, e, "Failed to save connection: \n");
        }

        /// <summary>
        /// On failure with data present, the user may restore the snapshot into NewConnection.Data.
        /// Execution then continues and reloads both ports from that snapshot. On failure without
        /// data, only the error is shown. Any exception raised while reloading is shown with the
        /// same prefix.
        /// </summary>
        private void ReloadSavedPorts(object sender, ModelState e, string errorPrefix)
        {
            try
            {
                var dto = (PortConnectionModel)e.HashTable["Data"];
                if (e.Exception != null)
                {
                    if (dto != null)
                    {
                        var saveAgain = MessageBox.Show(
                            errorPrefix + "Reopen the connection that failed to save? \n\n" + e.Exception.ToString(),
                            "Reopen connection?",
                            MessageBoxButton.YesNo,
                            MessageBoxImage.Question
                        );
                        if (saveAgain == MessageBoxResult.Yes)
                        {
                            NewConnection.Data = dto;
                        }

                    }
                    else
                    {
                        MessageBox.Show(errorPrefix + e.Exception.ToString());
                        return;
                    }
                }

                // Each side is reloaded into its own list and its own connected-port slot of the
                // current NewConnection.
                ReloadSavedPort(dto.Access.Port, AccessList, NewConnection.Data.Access);
                ReloadSavedPort(dto.Trunk.Port, TrunkList, NewConnection.Data.Trunk);


            }
            catch (Exception ex)
            {
                MessageBox.Show(errorPrefix + ex.ToString());
            }
        }

        /// <summary>
        /// Acts only on ports that were marked as saving. If the current connection still
        /// references a port with the same key, it receives the reloaded object. The old item in
        /// the unfiltered list is replaced at the same index, so ordering is kept, and the search
        /// view is refreshed.
        /// </summary>
        private void ReloadSavedPort(NetworkDropModel reloadedPort, SearchCollection<NetworkDropModel> lstRelated, SingleConnectedPortModel connected)
        {
            NetworkDropModel found;
            // Entries are never removed here, so any port saved earlier in the session still
            // qualifies.
            if (!DictSaving.TryGetValue(reloadedPort.Key, out found)) { return; }


            if(connected.Port.Key == reloadedPort.Key)
            {
                // frontend still use the old port model ... if the port changed AFTER the connection was saved
                connected.Port = reloadedPort;
                reloadedPort.IsSelected = true;

            }

            ObservableCollection<NetworkDropModel> lstRef = lstRelated.Original;
            for (int i = 0; i < lstRef.Count; i++)
            {
                NetworkDropModel item = lstRef[i];
                if (item.Compare(reloadedPort))
                {
                    lstRef.RemoveAt(i);
                    // Replacing in place, rather than appending, keeps the item where the user
                    // last saw it.
                    lstRef.Insert(i, reloadedPort);

                    // Original is the unfiltered backing list, so the visible search results must
                    // be recomputed after it changes.
                    lstRelated.UpdateSearchResults();
                    break;
                }
            }
            
        }

        /// <summary>
        /// Only port or jack items can match; anything else returns null without scanning. The
        /// first item in the unfiltered list whose Compare succeeds becomes the single selected
        /// item of that list and is returned.
        /// </summary>
        private NetworkDropModel TrySetMatchingItem(NetworkDropModel matchItem, SearchCollection<NetworkDropModel> lstSource)
        {
            if (matchItem == null) { return null; }

            if (!IsPortOrJack(matchItem)) { return null; }

            foreach (var item in lstSource.Original)
            {
                if (item.Compare(matchItem))
                {
                    SetSelectedPort(item, lstSource);
                    return item;
                }
            }

            return null;
        }

        #endregion

        public NewConnectionViewModel m_NewConnection;
        public NewConnectionViewModel NewConnection
        {
            get { return m_NewConnection; }
            set
            {
                // Raises change notification through SetPropertyField so the bound view picks up
                // each new instance created by ResetNewConnection.
                SetPropertyField<NewConnectionViewModel>(ref m_NewConnection, value, "NewConnection");
            }
        }

        #region Mark connected ports as IsSaving
        /// <summary>
        /// Created on first use and keyed by port Key. Marking the same port again overwrites the
        /// entry with the newer object.
        /// </summary>
        private Dictionary<Guid, NetworkDropModel> DictSaving;

        private void SetConnectedPortsAsSaving()
        {
            // Null-conditional access lets a side with no chosen port be skipped quietly.
            this.SetIsSaving(NewConnection?.Data?.Access?.Port);
            this.SetIsSaving(NewConnection?.Data?.Trunk?.Port);
        }

        private void SetIsSaving(NetworkDropModel port)
        {
            if (port == null) { return; }

            if (DictSaving == null) { DictSaving = new Dictionary<Guid, NetworkDropModel>(); }

            port.IsSaving = true;
            DictSaving[port.Key] = port;
        }
        #endregion

        #region find by sender

        /// <summary>
        /// The sender is either the model itself or a framework element whose DataContext is the
        /// model; any other sender throws on the cast.
        /// </summary>
        private NetworkDropModel GetItemFromSender(object sender)
        {
            NetworkDropModel item = sender as NetworkDropModel;
            if (item != null) { return item; }
            else { return (NetworkDropModel)((FrameworkElement)sender).DataContext; }
        }

        #endregion

        #region new connection

        /// <summary>
        /// Top-level list that is restored when every breadcrumb on a side is removed. It is set
        /// from a response's "Site" list, and an initial load overwrites it with its own data.
        /// </summary>
        private ObservableCollection<NetworkDropModel> RootFilterList;

        /// <summary>
        /// The deepest breadcrumb on each side is passed to NewConnection, or null when that side
        /// has no breadcrumbs.
        /// </summary>
        private void UpdateNewConnectionFilters()
        {
            NewConnection.TrunkFilter = TrunkFilter;
            NewConnection.AccessFilter = AccessFilter;
        }

        private NetworkDropModel TrunkFilter
        {
            get
            {
                if (TrunkFilterList.Count > 0)
                {
                    // The last breadcrumb is the most specific filter, because CreateFilterList
                    // builds the path from the top down to the clicked item.
                    return TrunkFilterList.Last();
                }
                else { return null; }
            }
        }

        private NetworkDropModel AccessFilter
        {
            get
            {
                if (AccessFilterList.Count > 0)
                {
                    return AccessFilterList.Last();
                }
                else { return null; }
            }
        }

        #endregion

        #region trunk stuff
        private bool m_SyncTrunkAndAccess;

        /// <summary>
        /// Keys of pending loads whose responses should refill the trunk list. A key is consumed
        /// when its response is applied, so each key updates the list at most once.
        /// </summary>
        private HashSet<Guid> TrunkAsyncKey;


        public void TrunkFilterClick(object sender, RoutedEventArgs e)
        {
            // Any manual trunk navigation stops the access side from driving the trunk side.
            SyncTrunkAndAccess = false;
            var trunkItem = GetItemFromSender(sender);
            RemoveFilter(TrunkFilterList, trunkItem);

            if (TrunkFilterList.Count > 0)
            {
                // Re-clicking the new last breadcrumb reloads that level's children.
                TrunkItemClick(TrunkFilterList.Last());
            }
            else
            {
                TrunkList = new SearchCollection<NetworkDropModel>(RootFilterList);
                UpdateNewConnectionFilters();
            }
        }

        /// <summary>
        /// Removes breadcrumbs from the end up to and including the clicked one. For example, with
        /// [Site, Building, Device], clicking Building removes Device and then Building, leaving
        /// [Site] with Site marked selected. If the item is not present, every breadcrumb is
        /// removed.
        /// </summary>
        private void RemoveFilter(ObservableCollection<NetworkDropModel> lstFilter, NetworkDropModel filterItem)
        {
            for (int i = lstFilter.Count - 1; i >= 0; i--)
            {
                var current = lstFilter[i];
                lstFilter.Remove(current);

                if (current == filterItem)
                {
                    break;
                }
            }

            if (lstFilter.Count > 0) { lstFilter.Last().IsSelected = true; }
        }

        public void TrunkItemClick(object sender, RoutedEventArgs e)
        {
            NetworkDropModel clickedItem = GetItemFromSender(sender);
            TrunkItemClick(clickedItem);
        }

        /// <summary>
        /// Filters that NewConnectionViewModel ignores do nothing. A port or jack becomes the trunk
        /// selection, while any other item turns into a breadcrumb path and starts loading its
        /// children.
        /// </summary>
        public void TrunkItemClick(NetworkDropModel item)
        {
            if (IgnoreFilter(item)) { return; }

            if (IsPortOrJack(item))
            {
                SetSelectedPort(item, TrunkList);
                NewConnection.Data.Trunk.Port = item;
            }
            else
            {
                TrunkFilterList = CreateFilterList(item);
                TrunkList = ReturnAsLoading();
                // The key is registered only in the trunk set, so the response refills the trunk
                // list alone.
                var initLoadKey = LoadDropdown(item, PortMode.Trunk);
                TrunkAsyncKey.Add(initLoadKey);

                SyncTrunkAndAccess = false;

                UpdateNewConnectionFilters();
            }
        }

        /// <summary>
        /// Copies the model's own path into an ObservableCollection so the breadcrumb view can
        /// observe later removals.
        /// </summary>
        private ObservableCollection<NetworkDropModel> CreateFilterList(NetworkDropModel filterItem)
        {
            var lst = filterItem.CreateFilterList();
            return new ObservableCollection<NetworkDropModel>(lst);
        }


        private ObservableCollection<NetworkDropModel> m_TrunkFilterList;
        public ObservableCollection<NetworkDropModel> TrunkFilterList
        {
            get { return m_TrunkFilterList; }
            set
            {
                SetPropertyField<ObservableCollection<NetworkDropModel>>(ref m_TrunkFilterList, value, "TrunkFilterList");
            }
        }

        private SearchCollection<NetworkDropModel> m_TrunkList;
        public SearchCollection<NetworkDropModel> TrunkList
        {
            get { return m_TrunkList; }
            set
            {
                SetPropertyField<SearchCollection<NetworkDropModel>>(ref m_TrunkList, value, "TrunkList");
            }
        }

        public bool SyncTrunkAndAccess
        {
            get { return m_SyncTrunkAndAccess; }
            set
            {
                SetPropertyField<bool>(ref m_SyncTrunkAndAccess, value, "SyncTrunkAndAccess");
            }
        }

        #endregion

        #region access stuff
        /// <summary>
        /// Keys of pending loads whose responses should refill the access list; they work like the
        /// trunk key set.
        /// </summary>
        private HashSet<Guid> AccessAsyncKey;

        public void AccessFilterClick(object sender, RoutedEventArgs e)
        {
            SyncTrunkAndAccess = false;
            var filterItem = GetItemFromSender(sender);
            RemoveFilter(AccessFilterList, filterItem);

            if (AccessFilterList.Count > 0)
            {
                AccessItemClick(AccessFilterList.Last());
            }
            else
            {
                // RootFilterList was assigned by an earlier load completion, so the access side
                // returns to the top level.
                AccessList = new SearchCollection<NetworkDropModel>(RootFilterList);
                UpdateNewConnectionFilters();
            }
        }

        public void AccessItemClick(object sender, RoutedEventArgs e)
        {
            NetworkDropModel clickedItem = GetItemFromSender(sender);
            AccessItemClick(clickedItem);
        }

        /// <summary>
        /// Matches the trunk handler, with one difference: while syncing is on, the trunk
        /// breadcrumbs copy the access path. For item types whose trunk children differ, a separate
        /// trunk load is issued and syncing ends. Otherwise the access key is also registered for
        /// trunk, so one response fills both lists.
        /// </summary>
        public void AccessItemClick(NetworkDropModel item)
        {
            if (IgnoreFilter(item)) { return; }

            if (IsPortOrJack(item))
            {
                SetSelectedPort(item, AccessList);
                NewConnection.Data.Access.Port = item;
            }
            else
            {
                AccessFilterList = CreateFilterList(item);
                AccessList = ReturnAsLoading();
                var initLoadKey = LoadDropdown(item, PortMode.Access);
                AccessAsyncKey.Add(initLoadKey);

                if (SyncTrunkAndAccess)
                {
                    TrunkFilterList = CreateFilterList(item);
                    if (DifferentListByPortMode(item))
                    {
                        initLoadKey = LoadDropdown(item, PortMode.Trunk);
                        SyncTrunkAndAccess = false;
                    }
                    // Registers either the separate trunk load key or the shared access key,
                    // depending on the branch above.
                    TrunkAsyncKey.Add(initLoadKey);

                }

                UpdateNewConnectionFilters();
            }
        }

        /// <summary>
        /// Keeps at most one selected item in the unfiltered list by clearing IsSelected on every
        /// other item that has it.
        /// </summary>
        private void SetSelectedPort(NetworkDropModel item, SearchCollection<NetworkDropModel> parentList)
        {
            item.IsSelected = true;

            foreach (var current in parentList.Original)
            {
                if (current.IsSelected)
                {
                    if (current == item) { }//nothing
                    else { current.IsSelected = false; }
                }
            }
        }

        /// <summary>
        /// Ports and cross-connect jacks are the leaves. Clicking one selects it instead of
        /// drilling further down.
        /// </summary>
        public static bool IsPortOrJack(NetworkDropModel item)
        {
            if (item.RecordType == PortDrilldownLoader.PortRecordType) { return true; }
            else if (item.RecordType == PortDrilldownLoader.CrossConnectRecordType) { return true; }
            else { return false; }
        }

        /// <summary>
        /// For these record types the trunk and access children are loaded separately, so a shared
        /// response is not used for both sides.
        /// </summary>
        private bool DifferentListByPortMode(NetworkDropModel item)
        {
            if (item.RecordType == PortDrilldownLoader.PortRecordType) { return true; }
            else if (item.RecordType == PortDrilldownLoader.DeviceRecordType) { return true; }
            else if (item.RecordType == "Building") { return true; }
            else if (item.RecordType == "Terminal") { return true; }
            else { return false; }
        }

        private bool IgnoreFilter(NetworkDropModel filter)
        {
            if (NewConnectionViewModel.IgnoreFilter(filter)) { return true; }
            else { return false; }
        }

        private ObservableCollection<NetworkDropModel> m_AccessFilterList;
        public ObservableCollection<NetworkDropModel> AccessFilterList
        {
            get { return m_AccessFilterList; }
            set
            {
                SetPropertyField<ObservableCollection<NetworkDropModel>>(ref m_AccessFilterList, value, "AccessFilterList");
            }
        }

        private SearchCollection<NetworkDropModel> m_AccessList;
        public SearchCollection<NetworkDropModel> AccessList
        {
            get { return m_AccessList; }
            set
            {
                SetPropertyField<SearchCollection<NetworkDropModel>>(ref m_AccessList, value, "AccessList");
            }
        }

        #endregion

        #region dropdown loaded event

        /// <summary>Register this key so LoadDropdownCompleted filters out the irrelevant callback.</summary>
        /// <returns>Return the key of the action.</returns>
        private Guid LoadDropdown(NetworkDropModel filter, PortMode? portMode)
        {
            // load device port dropdown in any level (device, card, adapter, port, and etc)

            Guid key = Guid.NewGuid();

            var state = new ModelState("NetworkDevicePort.LIST.ForSetup");
            state.HashTable["ItemGUID"] = key;
            // The completion reads this entry back to tell a root load (null) from a child load
            // and to set each child's Parent.
            state.HashTable["CustomValueRaw"] = filter;
            if (portMode != null)
            {
                // When no mode is sent, the completion treats the response as valid for both
                // sides.
                state.HashTable["Device_Port_Mode"] = portMode.Value;
            }

            WinController.TransferControlAsync(ref state, LoadDropdownCompleted);
            return key;
        }

        /// <summary>Register this key so LoadDropdownCompleted filters out the irrelevant callback.</summary>
        /// <returns>Return the key of the action.</returns>
        private Guid LoadDropdown(DTOBasic filter, PortMode portMode)
        {
            Guid key = Guid.NewGuid();

            var state = new ModelState("NetworkDevicePort.LIST.ForSetup");
            state.HashTable["ItemGUID"] = key;
            state.HashTable["Connectivity"] = filter;
            state.HashTable["Device_Port_Mode"] = portMode;

            if (portMode == PortMode.Access)
            {
                AccessAsyncKey.Add(key);
            }
            else
            {
                TrunkAsyncKey.Add(key);
            }

            WinController.TransferControlAsync(ref state, LoadDropdownCompleted);

            return key;
        }

        /// <summary>
        /// An error response only shows a warning. Otherwise a response with no parent filter is
        /// treated as the initial load and fills the lists allowed by its mode. Any other response
        /// is applied only to the side or sides whose key set still holds its "ItemGUID".
        /// </summary>
        private void LoadDropdownCompleted(object sender, ModelState e)
        {

            if (e.Exception != null)
            {
                MessageBox.Show(e.ToString(), "Error loading form data.", MessageBoxButton.OK, MessageBoxImage.Warning);
            }
            else
            {
                var returnAdapterList = (List<AdapterDropModel>)e.HashTable["NetworkDeviceAdapterType"];
                if (returnAdapterList != null)
                {
                    AdapterList = new ObservableCollection<AdapterDropModel>(returnAdapterList);
                }

                NetworkDropModel parentFilterUsed = (NetworkDropModel)e.HashTable["CustomValueRaw"];
                ObservableCollection<NetworkDropModel> lstData = (ObservableCollection<NetworkDropModel>)e.HashTable["ReturnValue"];
                var nullableMode = (PortMode?)null;
                if (e.HashTable.ContainsKey("Device_Port_Mode"))
                {
                    // The mode is read only when present, so a load sent without a mode leaves
                    // nullableMode null.
                    nullableMode = (PortMode)e.HashTable["Device_Port_Mode"];
                }

                // applies to initial load (do not refresh root ... we only need this ONE time)
                var lstRoot = e.HashTable["Site"] as ObservableCollection<NetworkDropModel>;
                if (lstRoot != null)
                {
                    RootFilterList = lstRoot;
                }

                // if init load
                if (parentFilterUsed == null)
                {
                    // For an initial load the returned data itself becomes the root, replacing any
                    // "Site" list assigned just above.
                    RootFilterList = lstData;

                    // Tracing the two checks: with no mode both become true and both lists share
                    // lstData; with Trunk only the first passes, and with Access only the second.
                    if ((nullableMode ?? PortMode.Trunk) == PortMode.Trunk)
                    {
                        TrunkList = new SearchCollection<NetworkDropModel>(lstData);
                        TrunkList.CustomFilter = SharedFilter;
                    }

                    if ((nullableMode ?? PortMode.Access) == PortMode.Access)
                    {
                        AccessList = new SearchCollection<NetworkDropModel>(lstData);
                        AccessList.CustomFilter = SharedFilter;
                    }


                }
                else
                {
                    var key = (Guid)e.HashTable["ItemGUID"];

                    // return new child list
                    foreach (var item in lstData)
                    {
                        // Children are linked to the filter that produced them, which
                        // AfterPortLoaded relies on when it drills into matchItem.Parent.
                        item.Parent = parentFilterUsed;
                    }

                    // Non-null only for loads that carry a cross-connect DTO, in which case that
                    // side's breadcrumbs are rebuilt from the parent filter.
                    var filter = (DTOBasic)e.HashTable["Connectivity"];

                    if (TrunkAsyncKey.Remove(key))
                    {
                        TrunkList = new SearchCollection<NetworkDropModel>(lstData);

                        if (filter != null)
                        {
                            // in this case, TrunkChildList should not be different from lstData
                            TrunkFilterList = CreateFilterList(parentFilterUsed);
                            if (filter.NetworkDevicePortGUID != null)
                            {
                                // A placeholder with the port key and port record type passes the
                                // IsPortOrJack check, so TrySetTrunkPort can find and select the
                                // real item by Compare.
                                CrossJackDropModel selectedItem = new CrossJackDropModel();
                                selectedItem.Key = filter.NetworkDevicePortGUID.Value;
                                selectedItem.Text = "(Selected Port)";
                                selectedItem.RecordType = PortDrilldownLoader.PortRecordType;
                                this.TrySetTrunkPort(selectedItem);
                            }
                            else
                            {
                                // Without a port GUID, the DTO's own GUID is matched as a
                                // cross-connect jack.
                                CrossJackDropModel selectedItem = new CrossJackDropModel();
                                selectedItem.Key = filter.GUID;
                                selectedItem.Text = "(Selected Jack)";
                                selectedItem.RecordType = PortDrilldownLoader.CrossConnectRecordType;
                                this.TrySetTrunkPort(selectedItem);
                            }
                        }
                        else
                        {
                            // Keeps an already chosen trunk port selected in the refreshed list
                            // when it appears there.
                            TrySetTrunkPort(NewConnection.Data.Trunk.Port);
                        }

                        TrunkList.CustomFilter = SharedFilter;
                    }

                    // Checked separately from the trunk key, so one response whose key was
                    // registered on both sides refills both lists.
                    if (AccessAsyncKey.Remove(key))
                    {
                        if (filter != null)
                        {
                            // in this case, AccessChildList should not be different from lstData
                            AccessFilterList = CreateFilterList(parentFilterUsed);
                        }
                        AccessList = new SearchCollection<NetworkDropModel>(lstData);
                        // Re-selects the chosen access port in the new list when it is present.
                        TrySetAccessPort(NewConnection.Data.Access.Port);
                        AccessList.CustomFilter = SharedFilter;
                    }
                }

            } // end: else (!e.Exception)

        } // end: LoadDropdownCompleted

        #endregion

        /// <summary>
        /// A one-item placeholder shown while a load is pending; search is disabled so the
        /// placeholder is not filtered away.
        /// </summary>
        public static SearchCollection<NetworkDropModel> ReturnAsLoading()
        {
            var lstNew = new SearchCollection<NetworkDropModel>();
            lstNew.PreventSearch = true;
            lstNew.Add(new NetworkDropModel() { Text = "Loading ..." });
            return lstNew;
        }

        private ObservableCollection<NetworkDropModel> m_ExistingList;
        public ObservableCollection<NetworkDropModel> ExistingList
        {
            get { return m_ExistingList; }
            set
            {
                SetPropertyField(ref m_ExistingList, value, "ExistingList");
            }
        }

        
    }
}
