/*
 * Collects the AvayaPhone table name and its sixteen column names as string constants. Fields
 * gives every column in one ordered array for code that needs them all at once, and the nested
 * Field class names each column on its own; both hold the same strings in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class AvayaPhone
     {
         /// <summary>
         /// A const is copied into each caller at compile time, so other assemblies see a changed
         /// value only after they are rebuilt.
         /// </summary>
         public const string TableName = "AvayaPhone";
    
         /// <summary>
         /// Casing is mixed, as in GUID beside SwitchGuid, and the strings keep it exactly as
         /// written.
         /// </summary>
         public static readonly string[] Fields = new string[]{"GUID", "SwitchGuid", "PortGuid", "StandardSetGuid", "AvayaSipUserGuid", "Name", "Cos", "Cor", "Coverage_Path_1", "Coverage_Path_2", "BCC", "TN", "Voicemail", "Sync_Status", "Sync_Date", "Primary_Extension"};
         public static class Field
         {
             public const string GUID = "GUID";
             public const string SwitchGuid = "SwitchGuid";
             public const string PortGuid = "PortGuid";
             public const string StandardSetGuid = "StandardSetGuid";
             public const string AvayaSipUserGuid = "AvayaSipUserGuid";
             public const string Name = "Name";
             public const string Cos = "Cos";
             public const string Cor = "Cor";
             public const string Coverage_Path_1 = "Coverage_Path_1";
             public const string Coverage_Path_2 = "Coverage_Path_2";
             public const string BCC = "BCC";
             public const string TN = "TN";
             public const string Voicemail = "Voicemail";
             public const string Sync_Status = "Sync_Status";
             public const string Sync_Date = "Sync_Date";
             public const string Primary_Extension = "Primary_Extension";
 
         }
    }
}
