/*
 * Names the five columns of a cross import detail list row, as an ordered Fields array and as
 * matching Field constants. Its layout equals ConnectionGroupMultipleList's except that DetailGUID
 * takes the place of MultipleGUID at index 2.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectionGroupCrossImportDetailList
  {
    public const string TableName = "ConnectionGroupCrossImportDetailList";
    public static readonly string[] Fields = new string[]
    {
      "GroupGUID",
      "PathGUID",
      "DetailGUID",
      "TerminalGUID",
      "Path_Number"
    };

    public static class Field
    {
      public const string GroupGUID = "GroupGUID";
      public const string PathGUID = "PathGUID";
      public const string DetailGUID = "DetailGUID";
      public const string TerminalGUID = "TerminalGUID";
      public const string Path_Number = "Path_Number";
    }
  }
}
