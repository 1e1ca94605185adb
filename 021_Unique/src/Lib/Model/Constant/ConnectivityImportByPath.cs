/*
 * Names the twelve columns of a connectivity-import-by-path row, listed in order by Fields and
 * singly by Field, with the two lists kept in step by hand.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectivityImportByPath
  {
    public const string TableName = "ConnectivityImportByPath";
    /// <summary>
    /// Floor, Room, Jack and the three Connectivity_Misc names sit at indexes 5 to 10, in the same
    /// relative order as in Connectivity. ConnectionPathGUID closes the list at 11, and Port_Name
    /// is at 2.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "Directory_Number",
      "Port_Name",
      "Circuit_Name",
      "Segment_Number",
      "Floor",
      "Room",
      "Jack",
      "Connectivity_Misc_1",
      "Connectivity_Misc_2",
      "Connectivity_Misc_3",
      "ConnectionPathGUID"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string Directory_Number = "Directory_Number";
      public const string Port_Name = "Port_Name";
      public const string Circuit_Name = "Circuit_Name";
      public const string Segment_Number = "Segment_Number";
      public const string Floor = "Floor";
      public const string Room = "Room";
      public const string Jack = "Jack";
      public const string Connectivity_Misc_1 = "Connectivity_Misc_1";
      public const string Connectivity_Misc_2 = "Connectivity_Misc_2";
      public const string Connectivity_Misc_3 = "Connectivity_Misc_3";
      public const string ConnectionPathGUID = "ConnectionPathGUID";
    }
  }
}
