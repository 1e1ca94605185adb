/*
 * Names the twelve columns of a connection path assignment list row, in order through Fields and
 * singly through Field.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectionPathAssignmentList
  {
    public const string TableName = "ConnectionPathAssignmentList";
    /// <summary>
    /// Path_Number is at index 8 and Status comes last at 11, with ConnectionGUID and PathGUID at 5
    /// and 7 rather than leading the list.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "AssignmentGUID",
      "Directory_Number",
      "Circuit_Name",
      "Port",
      "AssignmentBuildingGUID",
      "ConnectionGUID",
      "Connection_Name",
      "PathGUID",
      "Path_Number",
      "Dedicated_Plant",
      "ConnectedBuildingGuid",
      "Status"
    };

    public static class Field
    {
      public const string AssignmentGUID = "AssignmentGUID";
      public const string Directory_Number = "Directory_Number";
      public const string Circuit_Name = "Circuit_Name";
      public const string Port = "Port";
      public const string AssignmentBuildingGUID = "AssignmentBuildingGUID";
      public const string ConnectionGUID = "ConnectionGUID";
      public const string Connection_Name = "Connection_Name";
      public const string PathGUID = "PathGUID";
      public const string Path_Number = "Path_Number";
      public const string Dedicated_Plant = "Dedicated_Plant";
      /// <summary>
      /// Unlike the other names here, this one ends in lowercase "Guid". A case-sensitive match
      /// against "ConnectedBuildingGUID" fails, so refer to the constant rather than retyping the
      /// text.
      /// </summary>
      public const string ConnectedBuildingGuid = "ConnectedBuildingGuid";
      public const string Status = "Status";
    }
  }
}
