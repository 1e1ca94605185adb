/*
 * Names the three columns GUID, Start_Path and End_Path of a connection group path range, in
 * Fields order and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectionGroupPathRange
  {
    public const string TableName = "ConnectionGroupPathRange";
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "Start_Path",
      "End_Path"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string Start_Path = "Start_Path";
      public const string End_Path = "End_Path";
    }
  }
}
