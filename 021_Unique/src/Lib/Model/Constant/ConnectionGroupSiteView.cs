/*
 * Names the four columns of a connection group site view row, in the same order in Fields and
 * Field. Site and SiteGUID are two distinct names, at indexes 2 and 3.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectionGroupSiteView
  {
    public const string TableName = "ConnectionGroupSiteView";
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "Connection_Name",
      "Site",
      "SiteGUID"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string Connection_Name = "Connection_Name";
      public const string Site = "Site";
      public const string SiteGUID = "SiteGUID";
    }
  }
}
