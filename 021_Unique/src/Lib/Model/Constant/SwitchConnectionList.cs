using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchConnectionList table.
    /// </summary>
    public static class SwitchConnectionList
    {
      /// <summary>
      /// The name of the SwitchConnectionList table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchConnectionView";

      /// <summary>
      /// An array of field names for the SwitchConnectionList table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.SwitchGUID,
            Field.ConnectionKeyGUID,
            Field.Switch_Computer_Name,
            Field.Connection_Type,
            Field.User_Name,
            Field.IP_Address,
            Field.IP_Port,
         };

      /// <summary>
      /// Contains all the field names for the SwitchConnectionList table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The SwitchGUID field of the SwitchConnectionList table.
         /// </summary>
         public const String SwitchGUID = "SwitchGUID";

         /// <summary>
         /// The ConnectionKeyGUID field of the SwitchConnectionList table.
         /// </summary>
         public const String ConnectionKeyGUID = "ConnectionKeyGUID";

         /// <summary>
         /// The Switch_Computer_Name field of the SwitchConnectionList table.
         /// </summary>
         public const String Switch_Computer_Name = "Switch_Computer_Name";

         /// <summary>
         /// The Connection_Type field of the SwitchConnectionList table.
         /// </summary>
         public const String Connection_Type = "Connection_Type";

         /// <summary>
         /// The User_Name field of the SwitchConnectionList table.
         /// </summary>
         public const String User_Name = "User_Name";

         /// <summary>
         /// The IP_Address field of the SwitchConnectionList table.
         /// </summary>
         public const String IP_Address = "IP_Address";

         /// <summary>
         /// The IP_Port field of the SwitchConnectionList table.
         /// </summary>
         public const String IP_Port = "IP_Port";
      }
   }
}
