/*
 * Names the three columns GUID, Connection_Name and SiteGUID as an ordered Fields array and as
 * Field constants. These are the first three ConnectionGroup names, but with the last two in
 * swapped order.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectionGroupUnionSite
  {
    public const string TableName = "ConnectionGroupUnionSite";
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "Connection_Name",
      "SiteGUID"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string Connection_Name = "Connection_Name";
      public const string SiteGUID = "SiteGUID";
    }
  }
}
