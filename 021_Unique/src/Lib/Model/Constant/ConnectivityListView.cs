/*
 * Names the 29 columns of a connectivity list view row, given both as the ordered Fields array and
 * as Field constants kept matching by hand.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectivityListView
  {
    public const string TableName = "ConnectivityListView";
    /// <summary>
    /// Binding_Post, Frame, Row, Block and Pin fill indexes 10 to 14, and their In_ counterparts
    /// fill 15 to 19 in the same order, so each In_ name is five places after its plain name.
    /// Floor, Room and Jack follow at 23 to 25, and the three Connectivity_Misc names close the
    /// list at 26 to 28.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "AssignmentGUID",
      "Cross_Site",
      "Building",
      "Terminal",
      "Connection",
      "Path",
      "PathUsageGUID",
      "Terminal_Position",
      "Path_Position",
      "Binding_Post",
      "Frame",
      "Row",
      "Block",
      "Pin",
      "In_Binding_Post",
      "In_Frame",
      "In_Row",
      "In_Block",
      "In_Pin",
      "BuildingGUID",
      "ConnectionGUID",
      "DedicatedPlant",
      "Floor",
      "Room",
      "Jack",
      "Connectivity_Misc_1",
      "Connectivity_Misc_2",
      "Connectivity_Misc_3"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string AssignmentGUID = "AssignmentGUID";
      public const string Cross_Site = "Cross_Site";
      public const string Building = "Building";
      public const string Terminal = "Terminal";
      public const string Connection = "Connection";
      public const string Path = "Path";
      public const string PathUsageGUID = "PathUsageGUID";
      public const string Terminal_Position = "Terminal_Position";
      public const string Path_Position = "Path_Position";
      public const string Binding_Post = "Binding_Post";
      public const string Frame = "Frame";
      public const string Row = "Row";
      public const string Block = "Block";
      public const string Pin = "Pin";
      public const string In_Binding_Post = "In_Binding_Post";
      public const string In_Frame = "In_Frame";
      public const string In_Row = "In_Row";
      public const string In_Block = "In_Block";
      public const string In_Pin = "In_Pin";
      public const string BuildingGUID = "BuildingGUID";
      public const string ConnectionGUID = "ConnectionGUID";
      /// <summary>
      /// Written without the underscore that Connectivity and ConnectivityMainWithPort use in
      /// Dedicated_Plant, so an exact match with one spelling won't find the other.
      /// </summary>
      public const string DedicatedPlant = "DedicatedPlant";
      public const string Floor = "Floor";
      public const string Room = "Room";
      public const string Jack = "Jack";
      public const string Connectivity_Misc_1 = "Connectivity_Misc_1";
      public const string Connectivity_Misc_2 = "Connectivity_Misc_2";
      public const string Connectivity_Misc_3 = "Connectivity_Misc_3";
    }
  }
}
