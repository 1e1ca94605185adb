/*
 * Names the eight columns of a connection multiple record, listed in order by Fields and singly by
 * Field, with the two lists kept in step by hand.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectionMultiple
  {
    public const string TableName = "ConnectionMultiple";
    /// <summary>
    /// Binding_Post, FrameGUID, Row_Number, Block_Number and Pin_Number fill indexes 3 to 7.
    /// ConnectivityPathList uses different names for its similar columns (Out_Row, In_Row and so
    /// on), so the constants of the two classes are not interchangeable.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "ConnectionPathGUID",
      "TerminalGUID",
      "Binding_Post",
      "FrameGUID",
      "Row_Number",
      "Block_Number",
      "Pin_Number"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string ConnectionPathGUID = "ConnectionPathGUID";
      public const string TerminalGUID = "TerminalGUID";
      public const string Binding_Post = "Binding_Post";
      public const string FrameGUID = "FrameGUID";
      public const string Row_Number = "Row_Number";
      public const string Block_Number = "Block_Number";
      public const string Pin_Number = "Pin_Number";
    }
  }
}
