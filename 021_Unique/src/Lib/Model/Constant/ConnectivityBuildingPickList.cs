/*
 * Names the nine columns of a connectivity building pick list row, in order via Fields and one by
 * one via Field.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectivityBuildingPickList
  {
    public const string TableName = "ConnectivityBuildingPickList";
    /// <summary>
    /// Building_Name is at index 2 and Terminal_Name at 4, right after TerminalGUID. Site, Room and
    /// Floor close the list at 6 to 8, with Room before Floor, the reverse of the Connectivity
    /// order.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "SiteGUID",
      "Building_Name",
      "TerminalGUID",
      "Terminal_Name",
      "ConnectionPathGUID",
      "Site",
      "Room",
      "Floor"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string SiteGUID = "SiteGUID";
      public const string Building_Name = "Building_Name";
      public const string TerminalGUID = "TerminalGUID";
      public const string Terminal_Name = "Terminal_Name";
      public const string ConnectionPathGUID = "ConnectionPathGUID";
      public const string Site = "Site";
      public const string Room = "Room";
      public const string Floor = "Floor";
    }
  }
}
