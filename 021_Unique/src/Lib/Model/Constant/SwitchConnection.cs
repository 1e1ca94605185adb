using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchConnection table.
    /// </summary>
    public static class SwitchConnection
    {
      /// <summary>
      /// The name of the SwitchConnection table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchConnection";

      /// <summary>
      /// An array of field names for the SwitchConnection table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.SwitchGUID,
            Field.ConnectionKeyGUID,
            Field.Switch_Computer_Name,
            Field.Switch_Instance_Number,
            Field.Connection_Type,
            Field.User_Name,
            Field.Access_Code,
            Field.IP_Address,
            Field.IP_Port,
            Field.Comm_Port,
            Field.Data_Bits,
            Field.Parity,
            Field.Stop_Bits,
            Field.Baud_Rate,
            Field.Use_RTS,
            Field.Use_XOn_XOff,
            Field.Connection_Priority,
            Field.Dedicated_SMA,
            Field.In_Use,
            Field.Client_IP_or_Host_Name,
            Field.PassthroughDeviceGUID,
            Field.Security_Protocol_Type,
            Field.SSH_Authentication_Method,
            Field.Folder_Path_from_CES,
         };

      /// <summary>
      /// Contains all the field names for the SwitchConnection table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SwitchConnection table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The SwitchGUID field of the SwitchConnection table.
         /// </summary>
         public const String SwitchGUID = "SwitchGUID";

         /// <summary>
         /// The ConnectionKeyGUID field of the SwitchConnection table.
         /// </summary>
         public const String ConnectionKeyGUID = "ConnectionKeyGUID";

         /// <summary>
         /// The Switch_Computer_Name field of the SwitchConnection table.
         /// </summary>
         public const String Switch_Computer_Name = "Switch_Computer_Name";

         /// <summary>
         /// The Switch_Instance_Number field of the SwitchConnection table.
         /// </summary>
         public const String Switch_Instance_Number = "Switch_Instance_Number";

         /// <summary>
         /// The Connection_Type field of the SwitchConnection table.
         /// </summary>
         public const String Connection_Type = "Connection_Type";

         /// <summary>
         /// The User_Name field of the SwitchConnection table.
         /// </summary>
         public const String User_Name = "User_Name";

         /// <summary>
         /// The Access_Code field of the SwitchConnection table.
         /// </summary>
         public const String Access_Code = "Access_Code";

         /// <summary>
         /// The IP_Address field of the SwitchConnection table.
         /// </summary>
         public const String IP_Address = "IP_Address";

         /// <summary>
         /// The IP_Port field of the SwitchConnection table.
         /// </summary>
         public const String IP_Port = "IP_Port";

         /// <summary>
         /// The Comm_Port field of the SwitchConnection table.
         /// </summary>
         public const String Comm_Port = "Comm_Port";

         /// <summary>
         /// The Data_Bits field of the SwitchConnection table.
         /// </summary>
         public const String Data_Bits = "Data_Bits";

         /// <summary>
         /// The Parity field of the SwitchConnection table.
         /// </summary>
         public const String Parity = "Parity";

         /// <summary>
         /// The Stop_Bits field of the SwitchConnection table.
         /// </summary>
         public const String Stop_Bits = "Stop_Bits";

         /// <summary>
         /// The Baud_Rate field of the SwitchConnection table.
         /// </summary>
         public const String Baud_Rate = "Baud_Rate";

         /// <summary>
         /// The Use_RTS field of the SwitchConnection table.
         /// </summary>
         public const String Use_RTS = "Use_RTS";

         /// <summary>
         /// The Use_XOn_XOff field of the SwitchConnection table.
         /// </summary>
         public const String Use_XOn_XOff = "Use_XOn_XOff";

         /// <summary>
         /// The Connection_Priority field of the SwitchConnection table.
         /// </summary>
         public const String Connection_Priority = "Connection_Priority";

         /// <summary>
         /// The Dedicated_SMA field of the SwitchConnection table.
         /// </summary>
         public const String Dedicated_SMA = "Dedicated_SMA";

         /// <summary>
         /// The In_Use field of the SwitchConnection table.
         /// </summary>
         public const String In_Use = "In_Use";

         /// <summary>
         /// The Client_IP_or_Host_Name field of the SwitchConnection table.
         /// </summary>
         public const String Client_IP_or_Host_Name = "Client_IP_or_Host_Name";

         /// <summary>
         /// The PassthroughDeviceGUID field of the SwitchConnection table.
         /// </summary>
         public const String PassthroughDeviceGUID = "PassthroughDeviceGUID";

         /// <summary>
         /// The Security_Protocol_Type field of the SwitchConnection table.
         /// </summary>
         public const String Security_Protocol_Type = "Security_Protocol_Type";

         /// <summary>
         /// The SSH_Authentication_Method field of the SwitchConnection table.
         /// </summary>
         public const String SSH_Authentication_Method = "SSH_Authentication_Method";

         /// <summary>
         /// The Folder_Path_from_CES field of the SwitchConnection table.
         /// </summary>
         public const String Folder_Path_from_CES = "Folder_Path_from_CES";
      }
   }
}
