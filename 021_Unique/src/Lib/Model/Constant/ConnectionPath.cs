/*
 * Names the ten columns of a connection path, ordered in Fields and as one constant each in Field.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectionPath
  {
    public const string TableName = "ConnectionPath";
    /// <summary>
    /// Reserved, Working, Protected and Loaded sit at indexes 4 to 7, between Path_Information and
    /// the two Path_Misc names. ConnectionPathWithAssignment repeats these six trailing names in
    /// the same order but at indexes 9 to 14.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "ConnectionGroupGUID",
      "Path_Number",
      "Path_Information",
      "Reserved",
      "Working",
      "Protected",
      "Loaded",
      "Path_Misc_1",
      "Path_Misc_2"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string ConnectionGroupGUID = "ConnectionGroupGUID";
      public const string Path_Number = "Path_Number";
      public const string Path_Information = "Path_Information";
      public const string Reserved = "Reserved";
      public const string Working = "Working";
      public const string Protected = "Protected";
      public const string Loaded = "Loaded";
      public const string Path_Misc_1 = "Path_Misc_1";
      public const string Path_Misc_2 = "Path_Misc_2";
    }
  }
}
