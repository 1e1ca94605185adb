/*
 * Names the six columns of a connection group run, both as the ordered Fields array and as Field
 * constants that must be kept matching it.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectionGroupRun
  {
    public const string TableName = "ConnectionGroupRun";
    /// <summary>
    /// Start_Path_Number and End_Path_Number sit at indexes 4 and 5. These names differ from the
    /// Start_Path and End_Path used by ConnectionGroupPathRange, so the constants of the two
    /// classes are not interchangeable.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "ConnectionGroupGUID",
      "Connection_Group_Run_Number",
      "Connection_Group_Run_Identifier",
      "Start_Path_Number",
      "End_Path_Number"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string ConnectionGroupGUID = "ConnectionGroupGUID";
      public const string Connection_Group_Run_Number = "Connection_Group_Run_Number";
      public const string Connection_Group_Run_Identifier = "Connection_Group_Run_Identifier";
      public const string Start_Path_Number = "Start_Path_Number";
      public const string End_Path_Number = "End_Path_Number";
    }
  }
}
