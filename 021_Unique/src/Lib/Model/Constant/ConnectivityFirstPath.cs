/*
 * Names the three columns GUID, First_Connection_Name and First_Path_Number, as an ordered Fields
 * array and as matching Field constants.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectivityFirstPath
  {
    public const string TableName = "ConnectivityFirstPath";
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "First_Connection_Name",
      "First_Path_Number"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string First_Connection_Name = "First_Connection_Name";
      public const string First_Path_Number = "First_Path_Number";
    }
  }
}
