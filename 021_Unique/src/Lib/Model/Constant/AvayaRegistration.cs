/*
 * Holds the AvayaRegistration table name and its nineteen column names as string constants.
 * Callers can take every column in order from Fields or pick one through Field. The two lists
 * carry identical strings in identical order, and each Field value matches its identifier.
 */
namespace Unique.Lib.Model.Constant
{
    public static class AvayaRegistration
     {
         public const string TableName = "AvayaRegistration";
    
         /// <summary>
         /// Several columns are suffixed Guid (AvayaUserGuid, SetMainGuid, AvayaPhoneGuid) while
         /// the key is GUID; the exact case here is what callers receive. Any column added or
         /// removed must change both this array and the Field class.
         /// </summary>
         public static readonly string[] Fields = new string[]{"GUID", "RegistrationId", "AvayaUserGuid", "Handle", "MAC_Address", "IP_Address", "Device_Model", "Device_Type", "Device_Vendor", "Primary_Name", "Primary_Registration", "Secondary_Name", "Secondary_Registration", "AST", "Reg_Set_End", "Product_ID_Release", "Service_State", "SetMainGuid", "AvayaPhoneGuid"};
         /// <summary>
         /// Each constant equals the matching Fields entry, so it can index a row by name instead
         /// of by array position.
         /// </summary>
         public static class Field
         {
             public const string GUID = "GUID";
             public const string RegistrationId = "RegistrationId";
             public const string AvayaUserGuid = "AvayaUserGuid";
             public const string Handle = "Handle";
             public const string MAC_Address = "MAC_Address";
             public const string IP_Address = "IP_Address";
             public const string Device_Model = "Device_Model";
             public const string Device_Type = "Device_Type";
             public const string Device_Vendor = "Device_Vendor";
             public const string Primary_Name = "Primary_Name";
             public const string Primary_Registration = "Primary_Registration";
             public const string Secondary_Name = "Secondary_Name";
             public const string Secondary_Registration = "Secondary_Registration";
             public const string AST = "AST";
             public const string Reg_Set_End = "Reg_Set_End";
             public const string Product_ID_Release = "Product_ID_Release";
             public const string Service_State = "Service_State";
             public const string SetMainGuid = "SetMainGuid";
             public const string AvayaPhoneGuid = "AvayaPhoneGuid";
 
         }
    }
}
