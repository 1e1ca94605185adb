/*
 * Names the five columns of a connection group multiple list row, in order in Fields and singly in
 * Field. It differs from ConnectionGroupCrossImportDetailList only in having MultipleGUID at index
 * 2.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectionGroupMultipleList
  {
    public const string TableName = "ConnectionGroupMultipleList";
    public static readonly string[] Fields = new string[]
    {
      "GroupGUID",
      "PathGUID",
      "MultipleGUID",
      "TerminalGUID",
      "Path_Number"
    };

    public static class Field
    {
      public const string GroupGUID = "GroupGUID";
      public const string PathGUID = "PathGUID";
      public const string MultipleGUID = "MultipleGUID";
      public const string TerminalGUID = "TerminalGUID";
      public const string Path_Number = "Path_Number";
    }
  }
}
