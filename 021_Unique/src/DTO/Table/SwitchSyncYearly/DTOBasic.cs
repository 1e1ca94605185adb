namespace Unique.DTO.Table.SwitchSyncYearly
{
   #region Schema
   /// <summary>
   /// Data transfer class.  Object model for a record in the SQL table SwitchSyncYearly.
   /// This file is generated and should not be edited.  Use DTOCustom object for any
   /// customization on this class.
   /// </summary>
   #endregion
   [System.Serializable]
   [Unique.Utilities.DTO.Reflection.TableOrView("SwitchSyncYearly")]
   [Unique.Lib.NPoco.TableName("SwitchSyncYearly")]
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
      /// Request main guid.
      /// RequestMainGUID, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("RequestMainGUID")]
      [Unique.Lib.NPoco.Column("RequestMainGUID")]
      public System.Guid RequestMainGUID { get; set; }

      /// <summary>
      /// The option selected.
      /// YearOption, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("YearOption")]
      [Unique.Lib.NPoco.Column("YearOption")]
      public byte YearOption { get; set; }

      /// <summary>
      /// The month option.
      /// MonthOfEveryOption, Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("MonthOfEveryOption")]
      [Unique.Lib.NPoco.Column("MonthOfEveryOption")]
      public System.Nullable<byte> MonthOfEveryOption { get; set; }

      /// <summary>
      /// The day of the month option.
      /// DayOfTheMonth, Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("DayOfTheMonth")]
      [Unique.Lib.NPoco.Column("DayOfTheMonth")]
      public System.Nullable<int> DayOfTheMonth { get; set; }

      /// <summary>
      /// The nth option.
      /// Nth, Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("Nth")]
      [Unique.Lib.NPoco.Column("Nth")]
      public System.Nullable<byte> Nth { get; set; }

      /// <summary>
      /// The day of the week to execute.
      /// DayOfTheWeek, Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("DayOfTheWeek")]
      [Unique.Lib.NPoco.Column("DayOfTheWeek")]
      public System.Nullable<byte> DayOfTheWeek { get; set; }

      /// <summary>
      /// The month option.
      /// MonthOfNthWeekDayOption, Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("MonthOfNthWeekDayOption")]
      [Unique.Lib.NPoco.Column("MonthOfNthWeekDayOption")]
      public System.Nullable<byte> MonthOfNthWeekDayOption { get; set; }

      /// <summary>
      /// Copies this instance.
      /// </summary>
      /// <returns>A copy of the current instance</returns>
      public DTOBasic Copy()
      {
         // MemberwiseClone gives a shallow copy, and the cast is needed because it returns object.
         // Every field here is a value type (Guid, byte, or a nullable byte or int), so the copy
         // shares no state with its source, and edits to one never show in the other. GUID is
         // copied unchanged, so the copy carries the same primary key value as its source.
         return (DTOBasic)MemberwiseClone();
      }
      #endregion Data Transfer Properties
   }
}
