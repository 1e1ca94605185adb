/*
 * Names the 30 columns of a connection group list row: Start_Path and End_Path first, followed by
 * the same 28 names, in the same order, that ConnectionGroup uses. Fields gives them in order and
 * the nested Field class gives each one as a constant. The two are edited separately and must
 * agree.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectionGroupList
  {
    /// <summary>
    /// Equal to the class name, and distinct from ConnectionGroup.TableName even though most column
    /// names are shared.
    /// </summary>
    public const string TableName = "ConnectionGroupList";
    /// <summary>
    /// Because of the two leading entries, every ConnectionGroup index is shifted by two here. GUID
    /// is at 2 instead of 0, Connection_Misc_6 at 14 instead of 12, and
    /// Connection_Group_Description at 29 instead of 27, so position-based code cannot share
    /// indexes between the two arrays. The elements stay writable even though the field is
    /// readonly.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "Start_Path",
      "End_Path",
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

    public static class Field
    {
      /// <summary>
      /// Start_Path and End_Path have the same text as the start and end constants of
      /// ConnectionGroupPathRange, so an exact string lookup made with either class's constant
      /// finds the same name.
      /// </summary>
      public const string Start_Path = "Start_Path";
      public const string End_Path = "End_Path";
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
