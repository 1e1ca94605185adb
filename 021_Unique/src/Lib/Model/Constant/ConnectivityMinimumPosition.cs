/*
 * Names the three columns GUID, FirstTerminalPosition and FirstPathPosition, as Fields and as
 * Field constants. These are written without the underscores that Terminal_Position and
 * Path_Position use elsewhere.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectivityMinimumPosition
  {
    public const string TableName = "ConnectivityMinimumPosition";
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "FirstTerminalPosition",
      "FirstPathPosition"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string FirstTerminalPosition = "FirstTerminalPosition";
      public const string FirstPathPosition = "FirstPathPosition";
    }
  }
}
