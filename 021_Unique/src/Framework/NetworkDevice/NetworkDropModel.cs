using System;

namespace Unique.Framework.NetworkDevice
{
    /// <summary>
    /// One choice of a network dropdown (e.g. a port type of "NetworkDevicePort.LIST.PortType"):
    /// the record's GUID (Key, as the connection screen names it) and the text shown for it.
    /// </summary>
    [Serializable]
    public class NetworkDropModel
    {
        public NetworkDropModel(Guid key, string text)
        {
            Key = key;
            Text = text;
        }

        public Guid Key { get; set; }

        public string Text { get; set; }

        public override string ToString()
        {
            return Text;
        }
    }
}
