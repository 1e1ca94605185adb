/*
 * Registers a "Network Device" menu under the "ConfiguredItem" parent, using the "Views" control
 * and the primary table schema "NetworkDevice". AddViewListItems adds five list views in a fixed
 * order. Each view passes its spaced title to both DoSecurityLimits and DoSearchGroup, so that
 * title is the key for both lookups.
 */
namespace Unique.CAIRS.Menus
{
  public class NetworkDevice : MenuBase
  {
    public const string SharedMetaKey = "NetworkDevice";
    public const string SharedDbKey = "NetworkDevice";


    public NetworkDevice():base("NetworkDevice", "Network Device")
    {
      PrimaryTableSchemaKey = "NetworkDevice";
      Description = "Manage network devices and related network connectivity.";
      ControlKey = "Views";
      ParentKey = "ConfiguredItem";
    }


    public override void AddViewListItems()
    {
      // Each call pairs a spaced title with an unspaced list key, and repeats the title in three
      // places. Renaming a title changes the key that the security and search lookups receive.
      AddViewListItem("Network Device", "NetworkDevice.List", "NetworkDevice.LIST", "NetworkDevice", DoSecurityLimits("Network Device"), DoSearchGroup("Network Device"));
      AddViewListItem("Network Device Type", "NetworkDeviceType.List", "NetworkDeviceType.LIST", "NetworkDeviceType", DoSecurityLimits("Network Device Type"), DoSearchGroup("Network Device Type"));
      AddViewListItem("Network Device Port Type", "NetworkDevicePortType.List", "NetworkDevicePortType.LIST", "NetworkDevicePortType", DoSecurityLimits("Network Device Port Type"), DoSearchGroup("Network Device Port Type"));
      AddViewListItem("Network Device Adapter Type", "NetworkDeviceAdapterType.List", "NetworkDeviceAdapterType.LIST", "NetworkDeviceAdapterType", DoSecurityLimits("Network Device Adapter Type"), DoSearchGroup("Network Device Adapter Type"));
      AddViewListItem("Network Device Port", "NetworkDevicePort.List", "NetworkDevicePort.LIST", "NetworkDevicePort", DoSecurityLimits("Network Device Port"), DoSearchGroup("Network Device Port"));
    }
  }
}
