namespace Unique.Framework.NetworkDevice
{
    /// <summary>
    /// The port drill-down of the connection screen ("NetworkDevicePort.LIST.ForSetup"). Only the
    /// record types of its rows (NetworkDropModel.RecordType) are here: the levels are named after
    /// their tables, as the screen names the others ("Building", "Terminal"). The loader itself
    /// (LoadData/LoadSingle, which 018 NetworkDevicePort calls) is not part of this build.
    /// </summary>
    public static class PortDrilldownLoader
    {
        /// <summary>A network device port (NetworkDevicePort).</summary>
        public const string PortRecordType = "NetworkDevicePort";

        /// <summary>A jack (a CrossConnect record).</summary>
        public const string CrossConnectRecordType = "CrossConnect";

        /// <summary>A network device (NetworkDevice).</summary>
        public const string DeviceRecordType = "NetworkDevice";
    }
}
