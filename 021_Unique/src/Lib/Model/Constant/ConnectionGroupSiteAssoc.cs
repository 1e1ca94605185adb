/*
 * Names the three columns GUID, ConnectionGroupGUID and SiteGUID, in Fields order and as Field
 * constants that must be kept matching by hand.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectionGroupSiteAssoc
  {
    public const string TableName = "ConnectionGroupSiteAssoc";
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "ConnectionGroupGUID",
      "SiteGUID"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string ConnectionGroupGUID = "ConnectionGroupGUID";
      public const string SiteGUID = "SiteGUID";
    }
  }
}
