/*
 * Names the ten columns of a connectivity connection pick list row, both as the ordered Fields
 * array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectivityConnectionPickList
  {
    public const string TableName = "ConnectivityConnectionPickList";
    /// <summary>
    /// Shares seven names with ConnectivityBuildingPickList, but at other indexes.
    /// ConnectionPathGUID, for one, is last at 9 here and at 5 there, so indexes from one class
    /// cannot be used on the other.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "SiteGUID",
      "Connection_Name",
      "Connection_Type",
      "TerminalGUID",
      "Site",
      "BuildingGUID",
      "Building_Name",
      "Terminal_Name",
      "ConnectionPathGUID"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string SiteGUID = "SiteGUID";
      public const string Connection_Name = "Connection_Name";
      public const string Connection_Type = "Connection_Type";
      public const string TerminalGUID = "TerminalGUID";
      public const string Site = "Site";
      public const string BuildingGUID = "BuildingGUID";
      public const string Building_Name = "Building_Name";
      public const string Terminal_Name = "Terminal_Name";
      public const string ConnectionPathGUID = "ConnectionPathGUID";
    }
  }
}
