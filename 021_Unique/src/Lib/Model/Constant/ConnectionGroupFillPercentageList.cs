/*
 * Names the ten columns of a connection group fill percentage row, in order in Fields and one by
 * one in Field, with the two lists kept in step by hand.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectionGroupFillPercentageList
  {
    public const string TableName = "ConnectionGroupFillPercentageList";
    /// <summary>
    /// Positions run from GUID at 0 to Percent_Available at 9, and the five counts Total_Paths to
    /// Total_Reserved fill indexes 4 to 8.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "Connection_Name",
      "SiteGUID",
      "Primary_Site",
      "Total_Paths",
      "Total_Working",
      "Total_Bad",
      "Total_In_Use",
      "Total_Reserved",
      "Percent_Available"
    };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string Connection_Name = "Connection_Name";
      public const string SiteGUID = "SiteGUID";
      public const string Primary_Site = "Primary_Site";
      public const string Total_Paths = "Total_Paths";
      public const string Total_Working = "Total_Working";
      public const string Total_Bad = "Total_Bad";
      public const string Total_In_Use = "Total_In_Use";
      public const string Total_Reserved = "Total_Reserved";
      public const string Percent_Available = "Percent_Available";
    }
  }
}
