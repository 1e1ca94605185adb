/*
 * Names the 33 columns of a connectivity report view row. Fields lists them in order and the
 * nested Field class gives each as a constant, and the two are kept identical by hand. Besides the
 * row's own site, building, terminal, connection and path names, the layout repeats those five
 * under Previous_ and Next_ prefixes.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectivityReportView
  {
    public const string TableName = "ConnectivityReportView";
    /// <summary>
    /// The first 23 names cover the row itself, ending with the three Connectivity_Misc names at 20
    /// to 22. Previous_Site to Previous_Path then take 23 to 27 and Next_Site to Next_Path take 28
    /// to 32, both in the order Site, Building, Terminal, Connection, Path, so each Next_ name is
    /// five places after its Previous_ name.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "BuildingGUID",
      "ConnectionGUID",
      "Circuit_Name",
      "Segment_Number",
      "Directory_Number",
      "Port_Name",
      "SetGUID",
      "CircuitGUID",
      "Terminal_Position",
      "Site",
      "Building",
      "Terminal",
      "Connection",
      "DedicatedPlant",
      "Path",
      "Path_Position",
      "Floor",
      "Room",
      "Jack",
      "Connectivity_Misc_1",
      "Connectivity_Misc_2",
      "Connectivity_Misc_3",
      "Previous_Site",
      "Previous_Building",
      "Previous_Terminal",
      "Previous_Connection",
      "Previous_Path",
      "Next_Site",
      "Next_Building",
      "Next_Terminal",
      "Next_Connection",
      "Next_Path"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string BuildingGUID = "BuildingGUID";
      public const string ConnectionGUID = "ConnectionGUID";
      public const string Circuit_Name = "Circuit_Name";
      public const string Segment_Number = "Segment_Number";
      public const string Directory_Number = "Directory_Number";
      public const string Port_Name = "Port_Name";
      public const string SetGUID = "SetGUID";
      public const string CircuitGUID = "CircuitGUID";
      public const string Terminal_Position = "Terminal_Position";
      public const string Site = "Site";
      public const string Building = "Building";
      public const string Terminal = "Terminal";
      public const string Connection = "Connection";
      /// <summary>
      /// At index 14, DedicatedPlant separates Connection at 13 from Path at 15. Unlike the
      /// Previous_ and Next_ groups, the row's own five location names are therefore not
      /// contiguous.
      /// </summary>
      public const string DedicatedPlant = "DedicatedPlant";
      public const string Path = "Path";
      public const string Path_Position = "Path_Position";
      public const string Floor = "Floor";
      public const string Room = "Room";
      public const string Jack = "Jack";
      public const string Connectivity_Misc_1 = "Connectivity_Misc_1";
      public const string Connectivity_Misc_2 = "Connectivity_Misc_2";
      public const string Connectivity_Misc_3 = "Connectivity_Misc_3";
      public const string Previous_Site = "Previous_Site";
      public const string Previous_Building = "Previous_Building";
      public const string Previous_Terminal = "Previous_Terminal";
      public const string Previous_Connection = "Previous_Connection";
      public const string Previous_Path = "Previous_Path";
      public const string Next_Site = "Next_Site";
      public const string Next_Building = "Next_Building";
      public const string Next_Terminal = "Next_Terminal";
      public const string Next_Connection = "Next_Connection";
      public const string Next_Path = "Next_Path";
    }
  }
}
