namespace Unique.DTO.Table.SwitchSyncScriptArgs
{
   #region Schema
   /// <summary>
   /// Data transfer class.  Object model for a record in the SQL table SwitchSyncScriptArgs.
   /// This file is generated and should not be edited.  Use DTOCustom object for any
   /// customization on this class.
   /// </summary>
   #endregion
   [System.Serializable]
   [Unique.Utilities.DTO.Reflection.TableOrView("SwitchSyncScriptArgs")]
   [Unique.Lib.NPoco.TableName("SwitchSyncScriptArgs")]
   [Unique.Lib.NPoco.PrimaryKey("GUID")]
   [Unique.Lib.NPoco.ExplicitColumns]
   public class DTOBasic: Unique.CoreBase.DTO.IDTOBase,
       Unique.CoreBase.DTO.GUIDField
   {
      #region Data Transfer Properties
      /// <summary>
      /// GUID
      /// GUID, PK (PrimaryKey), Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.PrimaryKey]
      [Unique.Utilities.DTO.Reflection.Column("GUID")]
      [Unique.Lib.NPoco.Column("GUID")]
      public System.Guid GUID { get; set; }

      /// <summary>
      /// SwitchSyncProjectGUID
      /// SwitchSyncProjectGUID, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("SwitchSyncProjectGUID")]
      [Unique.Lib.NPoco.Column("SwitchSyncProjectGUID")]
      public System.Guid SwitchSyncProjectGUID { get; set; }

      /// <summary>
      /// Script_Parameter_Name
      /// Script_Parameter_Name, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("Script_Parameter_Name")]
      [Unique.Lib.NPoco.Column("Script_Parameter_Name")]
      public string ScriptParameterName { get; set; }

      /// <summary>
      /// Default_Value
      /// Default_Value, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("Default_Value")]
      [Unique.Lib.NPoco.Column("Default_Value")]
      public string DefaultValue { get; set; }

      /// <summary>
      /// Copies this instance.
      /// </summary>
      /// <returns>A copy of the current instance</returns>
      public DTOBasic Copy()
      {
         // Shallow copy. The two string fields are shared by reference with the source, but
         // strings are immutable, so assigning a new string on one object leaves the other
         // unchanged. The Guid fields, including the GUID key, are copied as values.
         return (DTOBasic)MemberwiseClone();
      }
      #endregion Data Transfer Properties
   }
}
