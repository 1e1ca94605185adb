/*
 * Names the 22 columns of a connectivity record. Fields lists them in order for code that handles
 * every column, and the nested Field class gives each name as a constant for code that picks one.
 * The two lists are separate and must be kept equal by hand.
 */
namespace Unique.Lib.Model.Constant
{
  public static class Connectivity
  {
    public const string TableName = "Connectivity";
    /// <summary>
    /// Order matters for positional readers. The six GUID references after GUID take indexes 1 to
    /// 6, Floor, Room and Jack take 9 to 11, Latitude, Longitude and Elevation take 17 to 19, and
    /// Include_In_911 is last at 21. Any caller can replace array elements, since readonly guards
    /// only the reference.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "AssignmentGUID",
      "SiteGUID",
      "BuildingGUID",
      "CrossNetworkGUID",
      "NetworkDeviceGUID",
      "NetworkDevicePortGUID",
      "Alternate_Location",
      "Directory_Building_Name",
      "Floor",
      "Room",
      "Jack",
      "Connectivity_Misc_1",
      "Connectivity_Misc_2",
      "Connectivity_Misc_3",
      "Dedicated_Plant",
      "DedicatedPortGUID",
      "Latitude",
      "Longitude",
      "Elevation",
      "Connection_Sequence",
      "Include_In_911"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string AssignmentGUID = "AssignmentGUID";
      public const string SiteGUID = "SiteGUID";
      public const string BuildingGUID = "BuildingGUID";
      public const string CrossNetworkGUID = "CrossNetworkGUID";
      public const string NetworkDeviceGUID = "NetworkDeviceGUID";
      public const string NetworkDevicePortGUID = "NetworkDevicePortGUID";
      public const string Alternate_Location = "Alternate_Location";
      public const string Directory_Building_Name = "Directory_Building_Name";
      public const string Floor = "Floor";
      public const string Room = "Room";
      public const string Jack = "Jack";
      public const string Connectivity_Misc_1 = "Connectivity_Misc_1";
      public const string Connectivity_Misc_2 = "Connectivity_Misc_2";
      public const string Connectivity_Misc_3 = "Connectivity_Misc_3";
      /// <summary>
      /// Spelled with an underscore here, while ConnectivityListView and ConnectivityReportView use
      /// DedicatedPlant. To any exact string comparison these are different names.
      /// </summary>
      public const string Dedicated_Plant = "Dedicated_Plant";
      public const string DedicatedPortGUID = "DedicatedPortGUID";
      public const string Latitude = "Latitude";
      public const string Longitude = "Longitude";
      public const string Elevation = "Elevation";
      public const string Connection_Sequence = "Connection_Sequence";
      public const string Include_In_911 = "Include_In_911";
    }
  }
}
