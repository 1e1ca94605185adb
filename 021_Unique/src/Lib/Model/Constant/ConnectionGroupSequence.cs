/*
 * Names the nine columns of a connection group sequence entry, given in order by Fields and singly
 * by Field.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectionGroupSequence
  {
    public const string TableName = "ConnectionGroupSequence";
    /// <summary>
    /// Latitude, Longitude and Elevation are the last three entries, at indexes 6 to 8.
    /// Sequence_in_Run at index 2 keeps a lowercase "in", so a case-sensitive comparison against
    /// "Sequence_In_Run" will not match it.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "ConnectionGroupTerminalRunGUID",
      "Sequence_in_Run",
      "SiteGUID",
      "BuildingGUID",
      "TerminalGUID",
      "Latitude",
      "Longitude",
      "Elevation"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string ConnectionGroupTerminalRunGUID = "ConnectionGroupTerminalRunGUID";
      public const string Sequence_in_Run = "Sequence_in_Run";
      public const string SiteGUID = "SiteGUID";
      public const string BuildingGUID = "BuildingGUID";
      public const string TerminalGUID = "TerminalGUID";
      public const string Latitude = "Latitude";
      public const string Longitude = "Longitude";
      public const string Elevation = "Elevation";
    }
  }
}
