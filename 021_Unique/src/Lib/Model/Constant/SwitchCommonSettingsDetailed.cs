using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchCommonSettingsDetailed table.
    /// </summary>
    public static class SwitchCommonSettingsDetailed
    {
      /// <summary>
      /// The name of the SwitchCommonSettingsDetailed table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchCommonSettingsDetailed";

      /// <summary>
      /// An array of field names for the SwitchCommonSettingsDetailed table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.Setting_Category,
            Field.Setting_Name,
            Field.SettingGUID,
            Field.Setting_Type,
            Field.Initial_Value,
            Field.Description,
            Field.Help,
            Field.Data_Type,
         };

      /// <summary>
      /// Contains all the field names for the SwitchCommonSettingsDetailed table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The Setting_Category field of the SwitchCommonSettingsDetailed table.
         /// </summary>
         public const String Setting_Category = "Setting_Category";

         /// <summary>
         /// The Setting_Name field of the SwitchCommonSettingsDetailed table.
         /// </summary>
         public const String Setting_Name = "Setting_Name";

         /// <summary>
         /// The SettingGUID field of the SwitchCommonSettingsDetailed table.
         /// </summary>
         public const String SettingGUID = "SettingGUID";

         /// <summary>
         /// The Setting_Type field of the SwitchCommonSettingsDetailed table.
         /// </summary>
         public const String Setting_Type = "Setting_Type";

         /// <summary>
         /// The Initial_Value field of the SwitchCommonSettingsDetailed table.
         /// </summary>
         public const String Initial_Value = "Initial_Value";

         /// <summary>
         /// The Description field of the SwitchCommonSettingsDetailed table.
         /// </summary>
         public const String Description = "Description";

         /// <summary>
         /// The Help field of the SwitchCommonSettingsDetailed table.
         /// </summary>
         public const String Help = "Help";

         /// <summary>
         /// The Data_Type field of the SwitchCommonSettingsDetailed table.
         /// </summary>
         public const String Data_Type = "Data_Type";
      }
   }
}
