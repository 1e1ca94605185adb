/*
 * Provides the AvayaSipUser table name and its seven column names as string constants, listed in
 * order in Fields and one by one in Field.
 */
namespace Unique.Lib.Model.Constant
{
    public static class AvayaSipUser
     {
         public const string TableName = "AvayaSipUser";
    
         public static readonly string[] Fields = new string[]{"GUID", "SIP_Handle", "Login_Name", "Last_Name", "First_Name", "AvayaUserId", "SwitchGUID"};
         public static class Field
         {
             public const string GUID = "GUID";
             public const string SIP_Handle = "SIP_Handle";
             public const string Login_Name = "Login_Name";
             public const string Last_Name = "Last_Name";
             public const string First_Name = "First_Name";
             public const string AvayaUserId = "AvayaUserId";
             /// <summary>
             /// This value is spelled SwitchGUID, while AvayaPhone spells its column SwitchGuid, so
             /// the two strings differ.
             /// </summary>
             public const string SwitchGUID = "SwitchGUID";
 
         }
    }
}
