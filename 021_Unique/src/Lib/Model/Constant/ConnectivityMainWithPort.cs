/*
 * Names the 17 columns of a connectivity row extended with port names, in order through Fields and
 * singly through Field, with the two lists kept in step by hand.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectivityMainWithPort
  {
    public const string TableName = "ConnectivityMainWithPort";
    /// <summary>
    /// Two GUID names mention a port: NetworkDevicePortGUID at index 5 and PortGUID at 15, with
    /// Port last at 16. Dedicated_Plant at 14 keeps the underscore spelling used by Connectivity.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "AssignmentGUID",
      "SiteGUID",
      "Building_Name",
      "BuildingGUID",
      "NetworkDevicePortGUID",
      "Network_Device_Identifier",
      "Device_Port_Number",
      "Floor",
      "Room",
      "Jack",
      "Connectivity_Misc_1",
      "Connectivity_Misc_2",
      "Connectivity_Misc_3",
      "Dedicated_Plant",
      "PortGUID",
      "Port"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string AssignmentGUID = "AssignmentGUID";
      public const string SiteGUID = "SiteGUID";
      public const string Building_Name = "Building_Name";
      public const string BuildingGUID = "BuildingGUID";
      public const string NetworkDevicePortGUID = "NetworkDevicePortGUID";
      public const string Network_Device_Identifier = "Network_Device_Identifier";
      public const string Device_Port_Number = "Device_Port_Number";
      public const string Floor = "Floor";
      public const string Room = "Room";
      public const string Jack = "Jack";
      public const string Connectivity_Misc_1 = "Connectivity_Misc_1";
      public const string Connectivity_Misc_2 = "Connectivity_Misc_2";
      public const string Connectivity_Misc_3 = "Connectivity_Misc_3";
      public const string Dedicated_Plant = "Dedicated_Plant";
      public const string PortGUID = "PortGUID";
      public const string Port = "Port";
    }
  }
}
