/*
 * Station sync contract that adds a settable device sync and a command manager accessor.
 */
namespace Unique.SwitchAPI.CALTETIX.Support.Sync.Base
{
    using Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData;
    internal interface IStationSync : ISyncDataManager
    {
        IDeviceSync DeviceSync { get; set; }

        CommandManager GetCommandManager();
    }
}
