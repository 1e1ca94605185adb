/*
 * Names the fourteen columns of a connectivity import detail row, in order in Fields and one at a
 * time in Field.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectivityImportDetail
  {
    public const string TableName = "ConnectivityImportDetail";
    /// <summary>
    /// Where ConnectivityImportDetailList has a single Path_Usage name, this layout carries
    /// ConnectionPathGUID, Channel_Number and PathUsageGUID at indexes 7 to 9. Terminal_Position
    /// and Path_Position come last at 12 and 13 rather than beside Terminal_Name and Path_Number,
    /// and Import_Status and Import_Notes sit just before them at 10 and 11.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "CrossConnectGUID",
      "Cross_Site",
      "Building_Name",
      "Terminal_Name",
      "Connection_Name",
      "Path_Number",
      "ConnectionPathGUID",
      "Channel_Number",
      "PathUsageGUID",
      "Import_Status",
      "Import_Notes",
      "Terminal_Position",
      "Path_Position"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string CrossConnectGUID = "CrossConnectGUID";
      public const string Cross_Site = "Cross_Site";
      public const string Building_Name = "Building_Name";
      public const string Terminal_Name = "Terminal_Name";
      public const string Connection_Name = "Connection_Name";
      public const string Path_Number = "Path_Number";
      public const string ConnectionPathGUID = "ConnectionPathGUID";
      public const string Channel_Number = "Channel_Number";
      public const string PathUsageGUID = "PathUsageGUID";
      public const string Import_Status = "Import_Status";
      public const string Import_Notes = "Import_Notes";
      public const string Terminal_Position = "Terminal_Position";
      public const string Path_Position = "Path_Position";
    }
  }
}
