/*
 * Holds the column names of a connection group record as string constants, offered two ways: as
 * the ordered Fields array for code that walks every column, and as the nested Field constants for
 * code that names one column. Both lists carry the same 28 names in the same order. Nothing ties
 * them together, so adding, renaming or removing a column means editing both by hand.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectionGroup
  {
    /// <summary>
    /// Equal to the class name. As a const, its text is substituted wherever it is used, so code
    /// built against an old value keeps that value until it is rebuilt.
    /// </summary>
    public const string TableName = "ConnectionGroup";
    /// <summary>
    /// Order matters to any caller that reads by position. Misc_1 to Misc_5 sit at indexes 5 to 9,
    /// then Connection_Definition at 10 and Path_Definition at 11, so Connection_Misc_6 is at index
    /// 12 rather than 10 and Connection_Misc_20 is at 26. Only the reference is readonly: any
    /// caller can still overwrite an element, and the change is seen process-wide.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "SiteGUID",
      "Connection_Name",
      "ConnectionTypeGUID",
      "Bandwidth",
      "Connection_Misc_1",
      "Connection_Misc_2",
      "Connection_Misc_3",
      "Connection_Misc_4",
      "Connection_Misc_5",
      "Connection_Definition",
      "Path_Definition",
      "Connection_Misc_6",
      "Connection_Misc_7",
      "Connection_Misc_8",
      "Connection_Misc_9",
      "Connection_Misc_10",
      "Connection_Misc_11",
      "Connection_Misc_12",
      "Connection_Misc_13",
      "Connection_Misc_14",
      "Connection_Misc_15",
      "Connection_Misc_16",
      "Connection_Misc_17",
      "Connection_Misc_18",
      "Connection_Misc_19",
      "Connection_Misc_20",
      "Connection_Group_Description"
    };

    /// <summary>
    /// Each constant's value is exactly its own identifier, so a column name can be used in switch
    /// labels or anywhere else that needs a compile-time constant.
    /// </summary>
    public static class Field
    {
      public const string GUID = "GUID";
      public const string SiteGUID = "SiteGUID";
      public const string Connection_Name = "Connection_Name";
      public const string ConnectionTypeGUID = "ConnectionTypeGUID";
      public const string Bandwidth = "Bandwidth";
      public const string Connection_Misc_1 = "Connection_Misc_1";
      public const string Connection_Misc_2 = "Connection_Misc_2";
      public const string Connection_Misc_3 = "Connection_Misc_3";
      public const string Connection_Misc_4 = "Connection_Misc_4";
      public const string Connection_Misc_5 = "Connection_Misc_5";
      public const string Connection_Definition = "Connection_Definition";
      public const string Path_Definition = "Path_Definition";
      public const string Connection_Misc_6 = "Connection_Misc_6";
      public const string Connection_Misc_7 = "Connection_Misc_7";
      public const string Connection_Misc_8 = "Connection_Misc_8";
      public const string Connection_Misc_9 = "Connection_Misc_9";
      public const string Connection_Misc_10 = "Connection_Misc_10";
      public const string Connection_Misc_11 = "Connection_Misc_11";
      public const string Connection_Misc_12 = "Connection_Misc_12";
      public const string Connection_Misc_13 = "Connection_Misc_13";
      public const string Connection_Misc_14 = "Connection_Misc_14";
      public const string Connection_Misc_15 = "Connection_Misc_15";
      public const string Connection_Misc_16 = "Connection_Misc_16";
      public const string Connection_Misc_17 = "Connection_Misc_17";
      public const string Connection_Misc_18 = "Connection_Misc_18";
      public const string Connection_Misc_19 = "Connection_Misc_19";
      public const string Connection_Misc_20 = "Connection_Misc_20";
      public const string Connection_Group_Description = "Connection_Group_Description";
    }
  }
}
