using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchGlobalSetting table.
    /// </summary>
    public static class SwitchGlobalSetting
    {
      /// <summary>
      /// The name of the SwitchGlobalSetting table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchGlobalSetting";

      /// <summary>
      /// An array of field names for the SwitchGlobalSetting table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.SettingGUID,
            Field.Setting_Type,
            Field.SwitchGUID,
            Field.Initial_Value,
         };

      /// <summary>
      /// Contains all the field names for the SwitchGlobalSetting table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The SettingGUID field of the SwitchGlobalSetting table.
         /// </summary>
         public const String SettingGUID = "SettingGUID";

         /// <summary>
         /// The Setting_Type field of the SwitchGlobalSetting table.
         /// </summary>
         public const String Setting_Type = "Setting_Type";

         /// <summary>
         /// The SwitchGUID field of the SwitchGlobalSetting table.
         /// </summary>
         public const String SwitchGUID = "SwitchGUID";

         /// <summary>
         /// The Initial_Value field of the SwitchGlobalSetting table.
         /// </summary>
         public const String Initial_Value = "Initial_Value";
      }
   }
}
