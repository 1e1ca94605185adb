namespace Unique.DTO.Table.SwitchSyncSchedule
{
   #region Schema
   /// <summary>
   /// Data transfer class.  Object model for a record in the SQL table SwitchSyncSchedule.
   /// This file is generated and should not be edited.  Use DTOCustom object for any
   /// customization on this class.
   /// </summary>
   #endregion
   [System.Serializable]
   [Unique.Utilities.DTO.Reflection.TableOrView("SwitchSyncSchedule")]
   [Unique.Lib.NPoco.TableName("SwitchSyncSchedule")]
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
      /// SwitchGUID
      /// SwitchGUID, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
      [Unique.Lib.NPoco.Column("SwitchGUID")]
      public System.Guid SwitchGUID { get; set; }

      /// <summary>
      /// The type of the switch.
      /// 0 = main switch
      /// 1 = child switch
      /// SwitchType, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("SwitchType")]
      [Unique.Lib.NPoco.Column("SwitchType")]
      public byte SwitchType { get; set; }

      /// <summary>
      /// The type of the switch synchronization.
      /// 0 = Minutely
      /// 1 = Hourly
      /// 2 = Daily
      /// 3 = Weekly
      /// 4 = Monthly
      /// 5 = Yearly
      /// 6 = None
      /// SyncType, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("SyncType")]
      [Unique.Lib.NPoco.Column("SyncType")]
      public byte SyncType { get; set; }

      /// <summary>
      /// The sync start date time.
      /// StartDateTime, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("StartDateTime")]
      [Unique.Lib.NPoco.Column("StartDateTime")]
      public System.DateTime StartDateTime { get; set; }

      /// <summary>
      /// The sync next date time.
      /// NextDateTime, Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("NextDateTime")]
      [Unique.Lib.NPoco.Column("NextDateTime")]
      public System.Nullable<System.DateTime> NextDateTime { get; set; }

      /// <summary>
      /// Current recurrence interval of whatever sync type option this relates to.
      /// RecurrenceInterval, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("RecurrenceInterval")]
      [Unique.Lib.NPoco.Column("RecurrenceInterval")]
      public byte RecurrenceInterval { get; set; }

      /// <summary>
      /// The daily interval type.
      /// 0 = Every X Days
      /// 1 = Every Weekday
      /// DailyInterval, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("DailyInterval")]
      [Unique.Lib.NPoco.Column("DailyInterval")]
      public byte DailyInterval { get; set; }

      /// <summary>
      /// The daily weekly monthly count option type.
      /// 0 = Every X Time(s)
      /// 1 = Specific Count
      /// DailyWeeklyMonthlyCount, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("DailyWeeklyMonthlyCount")]
      [Unique.Lib.NPoco.Column("DailyWeeklyMonthlyCount")]
      public byte DailyWeeklyMonthlyCount { get; set; }

      /// <summary>
      /// Sunday setting
      /// Sunday, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("Sunday")]
      [Unique.Lib.NPoco.Column("Sunday")]
      public bool Sunday { get; set; }

      /// <summary>
      /// Monday setting
      /// Monday, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("Monday")]
      [Unique.Lib.NPoco.Column("Monday")]
      public bool Monday { get; set; }

      /// <summary>
      /// Tuesday setting
      /// Tuesday, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("Tuesday")]
      [Unique.Lib.NPoco.Column("Tuesday")]
      public bool Tuesday { get; set; }

      /// <summary>
      /// Wednesday setting
      /// Wednesday, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("Wednesday")]
      [Unique.Lib.NPoco.Column("Wednesday")]
      public bool Wednesday { get; set; }

      /// <summary>
      /// Thursday setting
      /// Thursday, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("Thursday")]
      [Unique.Lib.NPoco.Column("Thursday")]
      public bool Thursday { get; set; }

      /// <summary>
      /// Fridays setting
      /// Friday, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("Friday")]
      [Unique.Lib.NPoco.Column("Friday")]
      public bool Friday { get; set; }

      /// <summary>
      /// Saturday setting
      /// Saturday, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("Saturday")]
      [Unique.Lib.NPoco.Column("Saturday")]
      public bool Saturday { get; set; }

      /// <summary>
      /// Interval * for month option
      /// MonthInterval, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("MonthInterval")]
      [Unique.Lib.NPoco.Column("MonthInterval")]
      public byte MonthInterval { get; set; }

      /// <summary>
      /// The number of the day in the month to execute.
      /// MonthDayNumber, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("MonthDayNumber")]
      [Unique.Lib.NPoco.Column("MonthDayNumber")]
      public byte MonthDayNumber { get; set; }

      /// <summary>
      /// The order of the week to execute.
      /// MonthTheWeekOrder, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("MonthTheWeekOrder")]
      [Unique.Lib.NPoco.Column("MonthTheWeekOrder")]
      public byte MonthTheWeekOrder { get; set; }

      /// <summary>
      /// The day of the week to execute.
      /// MonthTheWeekDayType, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("MonthTheWeekDayType")]
      [Unique.Lib.NPoco.Column("MonthTheWeekDayType")]
      public byte MonthTheWeekDayType { get; set; }

      /// <summary>
      /// Copies this instance.
      /// </summary>
      /// <returns>A copy of the current instance</returns>
      public DTOBasic Copy()
      {
         // Shallow copy through MemberwiseClone. Every field is a value type (Guid, byte, bool,
         // DateTime or nullable DateTime), so the copy shares nothing with its source, and later
         // edits to either stay separate. SwitchType and SyncType are plain bytes rather than
         // enums, so the copy keeps whatever number was stored, even one outside the listed codes.
         // A new DTOBasic starts with StartDateTime at DateTime.MinValue and NextDateTime null.
         // GUID is copied as is, so the copy has the same primary key.
         return (DTOBasic)MemberwiseClone();
      }
      #endregion Data Transfer Properties
   }
}
