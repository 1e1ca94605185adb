using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace Unique.Framework.NetworkDevice
{
    /// <summary>
    /// One choice of a network dropdown (e.g. a port type of "NetworkDevicePort.LIST.PortType") or
    /// one level of the port drill-down of the connection screen (site, building, terminal, device,
    /// card, port, jack ...): the record's GUID (Key, as the connection screen names it), the text
    /// shown for it, the kind of record (RecordType, see PortDrilldownLoader) and the level it was
    /// drilled down from (Parent). IsSelected and IsSaving are the screen's state of the row.
    /// </summary>
    [Serializable]
    public class NetworkDropModel : INotifyPropertyChanged
    {
        /// <summary>Not serialized: the screen's bindings stay on the client when a row travels in a model state.</summary>
        [field: NonSerialized]
        public event PropertyChangedEventHandler PropertyChanged;

        private void SetFlag(ref bool field, bool value, string propertyName)
        {
            if (field == value) return;
            field = value;
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }

        public NetworkDropModel()
        {
        }

        public NetworkDropModel(Guid key, string text)
        {
            Key = key;
            Text = text;
        }

        public Guid Key { get; set; }

        public string Text { get; set; }

        /// <summary>The kind of record of this row (a PortDrilldownLoader record type or a table name such as "Building").</summary>
        public string RecordType { get; set; }

        /// <summary>The level this row was listed under (null at the root).</summary>
        public NetworkDropModel Parent { get; set; }

        private bool m_IsSelected;
        public bool IsSelected
        {
            get { return m_IsSelected; }
            set { SetFlag(ref m_IsSelected, value, nameof(IsSelected)); }
        }

        private bool m_IsSaving;
        /// <summary>True while a connection of this port is being saved (until the port is reloaded).</summary>
        public bool IsSaving
        {
            get { return m_IsSaving; }
            set { SetFlag(ref m_IsSaving, value, nameof(IsSaving)); }
        }

        /// <summary>The same record: same key and same kind of record.</summary>
        public bool Compare(NetworkDropModel other)
        {
            if (other == null) return false;
            return Key == other.Key && string.Equals(RecordType, other.RecordType, StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>
        /// The breadcrumb down to this row: its parents from the root, then the row itself (e.g.
        /// [Site, Building, Device]).
        /// </summary>
        public List<NetworkDropModel> CreateFilterList()
        {
            var list = new List<NetworkDropModel>();
            var seen = new HashSet<NetworkDropModel>();
            for (NetworkDropModel current = this; current != null && seen.Add(current); current = current.Parent)
            {
                list.Insert(0, current);
            }
            return list;
        }

        public override string ToString()
        {
            return Text;
        }
    }
}
