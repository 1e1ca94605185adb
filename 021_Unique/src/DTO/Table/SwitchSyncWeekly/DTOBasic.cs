namespace Unique.DTO.Table.SwitchSyncWeekly
{
   #region Schema
   /// <summary>
   /// Data transfer class.  Object model for a record in the SQL table SwitchSyncWeekly.
   /// This file is generated and should not be edited.  Use DTOCustom object for any
   /// customization on this class.
   /// </summary>
   #endregion
   [System.Serializable]
   [Unique.Utilities.DTO.Reflection.TableOrView("SwitchSyncWeekly")]
   [Unique.Lib.NPoco.TableName("SwitchSyncWeekly")]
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
      /// The number of weeks to preform the action (ie. every 2 weeks, every 3 weeks, etc)
      /// NumberOfWeeks, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("NumberOfWeeks")]
      [Unique.Lib.NPoco.Column("NumberOfWeeks")]
      public int NumberOfWeeks { get; set; }

      /// <summary>
      /// Selected day of week (Sun)
      /// Sunday, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("Sunday")]
      [Unique.Lib.NPoco.Column("Sunday")]
      public bool Sunday { get; set; }

      /// <summary>
      /// Selected day of week (Mon)
      /// Monday, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("Monday")]
      [Unique.Lib.NPoco.Column("Monday")]
      public bool Monday { get; set; }

      /// <summary>
      /// Selected day of week (Tue)
      /// Tuesday, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("Tuesday")]
      [Unique.Lib.NPoco.Column("Tuesday")]
      public bool Tuesday { get; set; }

      /// <summary>
      /// Selected day of week (Wed)
      /// Wednesday, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("Wednesday")]
      [Unique.Lib.NPoco.Column("Wednesday")]
      public bool Wednesday { get; set; }

      /// <summary>
      /// Selected day of week (Thu)
      /// Thursday, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("Thursday")]
      [Unique.Lib.NPoco.Column("Thursday")]
      public bool Thursday { get; set; }

      /// <summary>
      /// Selected day of week (Fri)
      /// Friday, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("Friday")]
      [Unique.Lib.NPoco.Column("Friday")]
      public bool Friday { get; set; }

      /// <summary>
      /// Selected day of week (Sat)
      /// Saturday, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("Saturday")]
      [Unique.Lib.NPoco.Column("Saturday")]
      public bool Saturday { get; set; }

      /// <summary>
      /// Copies this instance.
      /// </summary>
      /// <returns>A copy of the current instance</returns>
      public DTOBasic Copy()
      {
         // Shallow copy through MemberwiseClone. All fields are value types (the two Guids, the
         // int week count and the seven bool day flags), so the copy is fully independent of its
         // source. NumberOfWeeks is an int, and nothing in this class limits its range or requires
         // any day flag to be true. GUID is copied unchanged, so IsMatch reports the copy equal to
         // its source until a field is changed.
         return (DTOBasic)MemberwiseClone();
      }
      #endregion Data Transfer Properties
   }
}
