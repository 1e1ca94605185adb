using System;
using Unique.Bindable;
using Unique.DTO.Table.NetworkDevicePort;

// The models that the port connection screen (019 ManageConnectionViewModel) and the server side
// here (PortDrilldownLoader, ConnectionDrillDownLoader, SaveManager) share: the connection being
// made or removed, and the row kinds of the drill-down besides plain levels.
namespace Unique.Framework.NetworkDevice
{
    /// <summary>One side of a connection: the port or jack picked on it (null: none yet).</summary>
    [Serializable]
    public class SingleConnectedPortModel : BasePropertyManager
    {
        public SingleConnectedPortModel(PortMode portMode)
        {
            PortMode = portMode;
        }

        /// <summary>The side (Access or Trunk).</summary>
        public PortMode PortMode { get; private set; }

        private NetworkDropModel m_Port;
        public NetworkDropModel Port
        {
            get { return m_Port; }
            set { SetPropertyField(ref m_Port, value); }
        }
    }

    /// <summary>
    /// The connection to save or remove ("Data" of NetworkDevicePort.UPDATE.Connection and
    /// DELETE.Disconnect): its access side and its trunk side.
    /// </summary>
    [Serializable]
    public class PortConnectionModel : BasePropertyManager
    {
        public PortConnectionModel()
        {
            m_Access = new SingleConnectedPortModel(PortMode.Access);
            m_Trunk = new SingleConnectedPortModel(PortMode.Trunk);
        }

        private SingleConnectedPortModel m_Access;
        public SingleConnectedPortModel Access
        {
            get { return m_Access; }
            set { SetPropertyField(ref m_Access, value); }
        }

        private SingleConnectedPortModel m_Trunk;
        public SingleConnectedPortModel Trunk
        {
            get { return m_Trunk; }
            set { SetPropertyField(ref m_Trunk, value); }
        }

        /// <summary>A copy with sides of its own (the same port rows), so clearing the form does not change it.</summary>
        public PortConnectionModel Clone()
        {
            var copy = new PortConnectionModel();
            copy.Access.Port = Access?.Port;
            copy.Trunk.Port = Trunk?.Port;
            return copy;
        }
    }

    /// <summary>A network adapter type of the "NetworkDeviceAdapterType" list.</summary>
    [Serializable]
    public class AdapterDropModel : NetworkDropModel
    {
    }

    /// <summary>A jack (a CrossConnect row) of the drill-down.</summary>
    [Serializable]
    public class CrossJackDropModel : NetworkDropModel
    {
        public CrossJackDropModel()
        {
            RecordType = PortDrilldownLoader.CrossConnectRecordType;
        }
    }
}
