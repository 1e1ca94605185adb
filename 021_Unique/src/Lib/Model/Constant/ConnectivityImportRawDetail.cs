/*
 * Names the 24 columns of a raw connectivity import detail row, offered as the ordered Fields
 * array and as the nested Field constants, which are kept in step by hand.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectivityImportRawDetail
  {
    public const string TableName = "ConnectivityImportRawDetail";
    /// <summary>
    /// Matches ConnectivityImportDetailList up to Jack at index 10, then inserts
    /// Connectivity_Misc_1 to Connectivity_Misc_3 at 11 to 13, so everything from Cross_Site on
    /// sits three places later: Cross_Site at 14, Path_Number at 19, Import_Notes at 23. A row read
    /// by position against the other class's array would put each of those values under the wrong
    /// name. Elements remain writable by any caller despite readonly.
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
      "Connectivity_Misc_1",
      "Connectivity_Misc_2",
      "Connectivity_Misc_3",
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
      /// <summary>
      /// These three constants have the same text as the Connectivity_Misc constants in
      /// Connectivity.Field, so an exact lookup with either finds the same name.
      /// </summary>
      public const string Connectivity_Misc_1 = "Connectivity_Misc_1";
      public const string Connectivity_Misc_2 = "Connectivity_Misc_2";
      public const string Connectivity_Misc_3 = "Connectivity_Misc_3";
      public const string Cross_Site = "Cross_Site";
      public const string Building_Name = "Building_Name";
      public const string Terminal_Name = "Terminal_Name";
      public const string Terminal_Position = "Terminal_Position";
      public const string Connection_Name = "Connection_Name";
      public const string Path_Number = "Path_Number";
      public const string Path_Position = "Path_Position";
      public const string Path_Usage = "Path_Usage";
      public const string Import_Status = "Import_Status";
      public const string Import_Notes = "Import_Notes";
    }
  }
}
