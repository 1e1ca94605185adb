/*
 * Registers a "Network Devices" menu under the "Facilities" parent, whose five list views match
 * those of NetworkDevice call for call. The menu key is plural, while PrimaryTableSchemaKey stays
 * the singular "NetworkDevice".
 */
namespace Unique.CAIRS.Menus
{
  public class NetworkDevices : MenuBase
  {
    public const string SharedMetaKey = "NetworkDevices";
    public const string SharedDbKey = "NetworkDevices";


    public NetworkDevices():base("NetworkDevices", "Network Devices")
    {
      PrimaryTableSchemaKey = "NetworkDevice";
      Description = "Manage network devices and related network connectivity.";
      ControlKey = "Views";
      ParentKey = "Facilities";
    }


    /// <summary>
    /// These are the same title strings NetworkDevice uses, so both menus pass identical keys to
    /// DoSecurityLimits and DoSearchGroup for each view.
    /// </summary>
    public override void AddViewListItems()
    {
      AddViewListItem("Network Device", "NetworkDevice.List", "NetworkDevice.LIST", "NetworkDevice", DoSecurityLimits("Network Device"), DoSearchGroup("Network Device"));
      AddViewListItem("Network Device Type", "NetworkDeviceType.List", "NetworkDeviceType.LIST", "NetworkDeviceType", DoSecurityLimits("Network Device Type"), DoSearchGroup("Network Device Type"));
      AddViewListItem("Network Device Port Type", "NetworkDevicePortType.List", "NetworkDevicePortType.LIST", "NetworkDevicePortType", DoSecurityLimits("Network Device Port Type"), DoSearchGroup("Network Device Port Type"));
      AddViewListItem("Network Device Adapter Type", "NetworkDeviceAdapterType.List", "NetworkDeviceAdapterType.LIST", "NetworkDeviceAdapterType", DoSecurityLimits("Network Device Adapter Type"), DoSearchGroup("Network Device Adapter Type"));
      AddViewListItem("Network Device Port", "NetworkDevicePort.List", "NetworkDevicePort.LIST", "NetworkDevicePort", DoSecurityLimits("Network Device Port"), DoSearchGroup("Network Device Port"));
    }
  }
}
