/*
 * Names the 22 columns of a connectivity path list row, as the ordered Fields array and as the
 * matching Field constants, which are edited separately.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectivityPathList
  {
    public const string TableName = "ConnectivityPathList";
    /// <summary>
    /// Out_Binding_Post, OutFrameGUID, Out_Row, Out_Block and Out_Pin take indexes 9 to 13.
    /// InMultipleGUID, InTerminalGUID and InPathGUID take 14 to 16, then the same five location
    /// names with In prefixes take 17 to 21. The frame names drop the underscore while the others
    /// keep it, so adding "Out_" to "FrameGUID" does not yield OutFrameGUID; use the constants.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "CrossConnectGUID",
      "CrossTerminalGUID",
      "Position",
      "ConnectionGUID",
      "ConnectionPathGUID",
      "MultiChannelGUID",
      "PathUsageGUID",
      "MultipleGUID",
      "Out_Binding_Post",
      "OutFrameGUID",
      "Out_Row",
      "Out_Block",
      "Out_Pin",
      "InMultipleGUID",
      "InTerminalGUID",
      "InPathGUID",
      "In_Binding_Post",
      "InFrameGUID",
      "In_Row",
      "In_Block",
      "In_Pin"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string CrossConnectGUID = "CrossConnectGUID";
      public const string CrossTerminalGUID = "CrossTerminalGUID";
      public const string Position = "Position";
      public const string ConnectionGUID = "ConnectionGUID";
      public const string ConnectionPathGUID = "ConnectionPathGUID";
      public const string MultiChannelGUID = "MultiChannelGUID";
      public const string PathUsageGUID = "PathUsageGUID";
      public const string MultipleGUID = "MultipleGUID";
      public const string Out_Binding_Post = "Out_Binding_Post";
      public const string OutFrameGUID = "OutFrameGUID";
      public const string Out_Row = "Out_Row";
      public const string Out_Block = "Out_Block";
      public const string Out_Pin = "Out_Pin";
      public const string InMultipleGUID = "InMultipleGUID";
      public const string InTerminalGUID = "InTerminalGUID";
      public const string InPathGUID = "InPathGUID";
      public const string In_Binding_Post = "In_Binding_Post";
      public const string InFrameGUID = "InFrameGUID";
      public const string In_Row = "In_Row";
      public const string In_Block = "In_Block";
      public const string In_Pin = "In_Pin";
    }
  }
}
