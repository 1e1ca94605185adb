namespace Unique.SwitchAPI.CALTETIX.Support.Sync.Base
{
    /// <summary>
    /// The sync data manager of the CALTETIX devices, which the station sync is attached to
    /// (IStationSync.DeviceSync).
    /// </summary>
    internal interface IDeviceSync : ISyncDataManager
    {
    }
}
