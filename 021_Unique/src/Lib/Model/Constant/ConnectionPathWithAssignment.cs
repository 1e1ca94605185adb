/*
 * Names the fifteen columns of a connection path row that also carries assignment columns: the
 * four leading ConnectionPath names, then five assignment-related names, then ConnectionPath's
 * remaining six. Fields keeps them in order and Field gives each as a constant.
 */
namespace Unique.Lib.Model.Constant
{
  public static class ConnectionPathWithAssignment
  {
    public const string TableName = "ConnectionPathWithAssignment";
    /// <summary>
    /// Port, Item_Number_or_Name, AssignmentGUID, Is_Connected and Dedicated_Plant fill indexes 4
    /// to 8. This pushes Reserved from index 4 in ConnectionPath to 9 here, and Path_Misc_2 from 9
    /// to 14.
    /// </summary>
    public static readonly string[] Fields = new string[]
    {
      "GUID",
      "ConnectionGroupGUID",
      "Path_Number",
      "Path_Information",
      "Port",
      "Item_Number_or_Name",
      "AssignmentGUID",
      "Is_Connected",
      "Dedicated_Plant",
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
      public const string Port = "Port";
      public const string Item_Number_or_Name = "Item_Number_or_Name";
      public const string AssignmentGUID = "AssignmentGUID";
      public const string Is_Connected = "Is_Connected";
      public const string Dedicated_Plant = "Dedicated_Plant";
      public const string Reserved = "Reserved";
      public const string Working = "Working";
      public const string Protected = "Protected";
      public const string Loaded = "Loaded";
      public const string Path_Misc_1 = "Path_Misc_1";
      public const string Path_Misc_2 = "Path_Misc_2";
    }
  }
}
