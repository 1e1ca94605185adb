/*
 * Names the 21 columns of a connectivity import detail list row. Fields holds them in order for
 * positional use, and Field holds each as a constant for use by name. The lists are maintained
 * separately and must match.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectivityImportDetailList
  {
    public const string TableName = "ConnectivityImportDetailList";
    /// <summary>
    /// The order is the ConnectivityImportRawDetail order without the three Connectivity_Misc
    /// names, so every name after Jack sits three places earlier here. Cross_Site is at 11 here and
    /// 14 there, and Import_Notes is at 20 here and 23 there, so index arithmetic must not be
    /// shared between the two.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "CrossConnectGUID",
      "Circuit_Name",
      "Segment_Number",
      "Directory_Number",
      "Port_Name",
      "Assigned_Site",
      "Assigned_Building",
      "Floor",
      "Room",
      "Jack",
      "Cross_Site",
      "Building_Name",
      "Terminal_Name",
      "Terminal_Position",
      "Connection_Name",
      "Path_Number",
      "Path_Position",
      "Path_Usage",
      "Import_Status",
      "Import_Notes"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string CrossConnectGUID = "CrossConnectGUID";
      public const string Circuit_Name = "Circuit_Name";
      public const string Segment_Number = "Segment_Number";
      public const string Directory_Number = "Directory_Number";
      public const string Port_Name = "Port_Name";
      public const string Assigned_Site = "Assigned_Site";
      public const string Assigned_Building = "Assigned_Building";
      public const string Floor = "Floor";
      public const string Room = "Room";
      public const string Jack = "Jack";
      public const string Cross_Site = "Cross_Site";
      public const string Building_Name = "Building_Name";
      public const string Terminal_Name = "Terminal_Name";
      public const string Terminal_Position = "Terminal_Position";
      public const string Connection_Name = "Connection_Name";
      public const string Path_Number = "Path_Number";
      public const string Path_Position = "Path_Position";
      /// <summary>
      /// At index 18, this is the only usage name in this layout, where ConnectivityImportDetail
      /// uses PathUsageGUID instead.
      /// </summary>
      public const string Path_Usage = "Path_Usage";
      public const string Import_Status = "Import_Status";
      public const string Import_Notes = "Import_Notes";
    }
  }
}
