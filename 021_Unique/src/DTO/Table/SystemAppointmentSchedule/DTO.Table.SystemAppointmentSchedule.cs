/*
 * Maps appointment schedule rows, which are stored in a table named SystemAppointmentScheduleOld
 * even though the namespace uses SystemAppointmentSchedule. SchemaDef and SchemaName give that
 * table name and the column names, DTOBasic holds one row with each property bound to its column,
 * Compare checks two rows for equal content, and Query returns a helper typed by DTOBasic and
 * SchemaName. The table name is written as a literal in four places: the SchemaDef constant,
 * SchemaName.TableOrViewName() and the two table attributes on DTOBasic. All four must agree.
 */
using System;
using System.Data.Common;
using System.Linq;

using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SystemAppointmentSchedule
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SystemAppointmentScheduleOld";
        public const string FdGUID = "GUID";
        public const string FdSubject = "Subject";
        public const string FdDescription = "Description";
        /// <summary>
        /// From here to Reminder_Units, every column except Recurrence, RecurrenceGUID and
        /// DataKeyGUID contains underscores, while the matching DTOBasic properties leave them out.
        /// </summary>
        public const string FdOriginalStartDateAndTime = "Original_Start_Date_And_Time";
        public const string FdStartDateAndTime = "Start_Date_And_Time";
        public const string FdEndDateAndTime = "End_Date_And_Time";
        public const string FdAllDayEvent = "All_Day_Event";
        public const string FdOwnerKey = "Owner_Key";
        public const string FdRecurrence = "Recurrence";
        public const string FdRecurrenceGUID = "RecurrenceGUID";
        public const string FdDataKeyGUID = "DataKeyGUID";
        public const string FdReminderEnabled = "Reminder_Enabled";
        public const string FdReminderInterval = "Reminder_Interval";
        public const string FdReminderUnits = "Reminder_Units";
    } // class

    /// <summary>
    /// Column-name builder; each method returns the bare column name, or the name qualified with
    /// "SystemAppointmentScheduleOld.".
    /// </summary>
    public class SchemaName
    {

        /// <summary>
        /// SystemAppointmentSchedule
        /// </summary>
        public string TableOrViewName() { return "SystemAppointmentScheduleOld"; }
        /// <summary>
        /// GUID
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemAppointmentSchedule.SchemaDef.FdGUID;
            if (includeTableName)
            {
                // FnGUID(true) yields "SystemAppointmentScheduleOld.GUID", which carries the Old
                // table name rather than the namespace name.
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// Subject
        /// </summary>
        public string FnSubject(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemAppointmentSchedule.SchemaDef.FdSubject;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// Description
        /// </summary>
        public string FnDescription(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemAppointmentSchedule.SchemaDef.FdDescription;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// Original_Start_Date_And_Time
        /// </summary>
        public string FnOriginalStartDateAndTime(bool includeTableName = false)
        {
            // For example, FnOriginalStartDateAndTime(true) gives
            // "SystemAppointmentScheduleOld.Original_Start_Date_And_Time". SQL needs the underscore
            // spelling, not the property name.
            var result = Unique.DTO.Table.SystemAppointmentSchedule.SchemaDef.FdOriginalStartDateAndTime;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// Start_Date_And_Time
        /// </summary>
        public string FnStartDateAndTime(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemAppointmentSchedule.SchemaDef.FdStartDateAndTime;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// End_Date_And_Time
        /// </summary>
        public string FnEndDateAndTime(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemAppointmentSchedule.SchemaDef.FdEndDateAndTime;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// All_Day_Event
        /// </summary>
        public string FnAllDayEvent(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemAppointmentSchedule.SchemaDef.FdAllDayEvent;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// Owner_Key
        /// </summary>
        public string FnOwnerKey(bool includeTableName = false)
        {
            // FnOwnerKey(false) returns "Owner_Key", not "OwnerKey".
            var result = Unique.DTO.Table.SystemAppointmentSchedule.SchemaDef.FdOwnerKey;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// Recurrence
        /// </summary>
        public string FnRecurrence(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemAppointmentSchedule.SchemaDef.FdRecurrence;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// RecurrenceGUID
        /// </summary>
        public string FnRecurrenceGUID(bool includeTableName = false)
        {
            // FnRecurrenceGUID(true) gives "SystemAppointmentScheduleOld.RecurrenceGUID"; this
            // column name has no underscores.
            var result = Unique.DTO.Table.SystemAppointmentSchedule.SchemaDef.FdRecurrenceGUID;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// DataKeyGUID
        /// </summary>
        public string FnDataKeyGUID(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemAppointmentSchedule.SchemaDef.FdDataKeyGUID;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// Reminder_Enabled
        /// </summary>
        public string FnReminderEnabled(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemAppointmentSchedule.SchemaDef.FdReminderEnabled;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// Reminder_Interval
        /// </summary>
        public string FnReminderInterval(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemAppointmentSchedule.SchemaDef.FdReminderInterval;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// Reminder_Units
        /// </summary>
        public string FnReminderUnits(bool includeTableName = false)
        {
            // FnReminderUnits(true) yields "SystemAppointmentScheduleOld.Reminder_Units". The dot
            // is joined with no quoting, so both names reach SQL exactly as written.
            var result = Unique.DTO.Table.SystemAppointmentSchedule.SchemaDef.FdReminderUnits;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
    } // class

    // ===================================================================
    // DTO.SystemAppointmentSchedule.cs
    // ===================================================================
    /// <summary>
    /// SystemAppointmentSchedule<br />
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("SystemAppointmentScheduleOld")]
    [Unique.Lib.NPoco.TableName("SystemAppointmentScheduleOld")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic:
		Unique.CoreBase.DTO.IDTOBase
		,Unique.CoreBase.DTO.GUIDField
    {

        /// <summary>
        /// This is the key column. With ExplicitColumns on the class, NPoco maps only properties
        /// that carry a Column attribute, so each new property needs both column attributes.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        /// <summary>
        /// Subject and Description are strings, so either can be null, and IsMatch treats two nulls
        /// as equal.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Subject")]
        [Unique.Lib.NPoco.Column("Subject")]
        public string Subject { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Description")]
        [Unique.Lib.NPoco.Column("Description")]
        public string Description { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Original_Start_Date_And_Time")]
        [Unique.Lib.NPoco.Column("Original_Start_Date_And_Time")]
        public System.DateTime OriginalStartDateAndTime { get; set; }
        /// <summary>
        /// The three date-time properties are non-nullable DateTime, unlike AllDayEvent and the
        /// reminder fields. A freshly built DTOBasic holds DateTime.MinValue in each of them.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Start_Date_And_Time")]
        [Unique.Lib.NPoco.Column("Start_Date_And_Time")]
        public System.DateTime StartDateAndTime { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("End_Date_And_Time")]
        [Unique.Lib.NPoco.Column("End_Date_And_Time")]
        public System.DateTime EndDateAndTime { get; set; }
        /// <summary>
        /// A nullable bool has three distinct states: null, true and false. IsMatch treats null as
        /// different from false.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("All_Day_Event")]
        [Unique.Lib.NPoco.Column("All_Day_Event")]
        public Nullable<bool> AllDayEvent { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Owner_Key")]
        [Unique.Lib.NPoco.Column("Owner_Key")]
        public string OwnerKey { get; set; }
        /// <summary>
        /// Held as a raw byte array that this file does not interpret. IsMatch compares it byte by
        /// byte, not by reference.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Recurrence")]
        [Unique.Lib.NPoco.Column("Recurrence")]
        public byte[] Recurrence { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("RecurrenceGUID")]
        [Unique.Lib.NPoco.Column("RecurrenceGUID")]
        public Nullable<System.Guid> RecurrenceGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DataKeyGUID")]
        [Unique.Lib.NPoco.Column("DataKeyGUID")]
        public Nullable<System.Guid> DataKeyGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Reminder_Enabled")]
        [Unique.Lib.NPoco.Column("Reminder_Enabled")]
        public Nullable<bool> ReminderEnabled { get; set; }
        /// <summary>
        /// Reminder_Interval and Reminder_Units are nullable ints, so null and 0 are different
        /// values when rows are compared.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Reminder_Interval")]
        [Unique.Lib.NPoco.Column("Reminder_Interval")]
        public Nullable<int> ReminderInterval { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Reminder_Units")]
        [Unique.Lib.NPoco.Column("Reminder_Units")]
        public Nullable<int> ReminderUnits { get; set; }

        /// <summary>
        /// This is a shallow copy. Value fields are duplicated and strings cannot be changed in
        /// place, but Recurrence refers to the same byte array. Writing into its bytes through
        /// either object therefore changes both, while assigning a new array to one object leaves
        /// the other alone.
        /// </summary>
        public DTOBasic Copy()
        {
			return (DTOBasic)MemberwiseClone();
        }
    } // class DTO

    // ===================================================================
    // Compare.SystemAppointmentSchedule.cs
    // ===================================================================
	public class Compare
	{
		public static bool IsMatch(
			DTOBasic first,
			DTOBasic second
		)
		{
			// Both arguments must be non-null. The checks run in field order and return at the
			// first difference.
			if (first.GUID != second.GUID) return false;
			// String != compares content ordinally and with case: "Meeting" and "meeting" differ,
			// and null matches only null.
			if (first.Subject != second.Subject) return false;
			if (first.Description != second.Description) return false;
			// DateTime != compares only ticks. Two values with the same clock time but different
			// Kind, such as Local and Utc, count as equal.
			if (first.OriginalStartDateAndTime != second.OriginalStartDateAndTime) return false;
			if (first.StartDateAndTime != second.StartDateAndTime) return false;
			if (first.EndDateAndTime != second.EndDateAndTime) return false;
			// A lifted nullable comparison: null matches only null, so null and false differ.
			if (first.AllDayEvent != second.AllDayEvent) return false;
			if (first.OwnerKey != second.OwnerKey) return false;
			// Recurrence is compared by its byte contents; null matches only null.
			if (!(first.Recurrence == second.Recurrence
				|| (first.Recurrence != null && second.Recurrence != null
					&& first.Recurrence.SequenceEqual(second.Recurrence)))) return false;
			// A nullable Guid comparison: two nulls match, but null never matches a value.
			if (first.RecurrenceGUID != second.RecurrenceGUID) return false;
			if (first.DataKeyGUID != second.DataKeyGUID) return false;
			if (first.ReminderEnabled != second.ReminderEnabled) return false;
			if (first.ReminderInterval != second.ReminderInterval) return false;
			if (first.ReminderUnits != second.ReminderUnits) return false;
			// Reaching this line means all fourteen fields matched, with Recurrence matched by
			// content.
			return true;
		} // func
	} // class

    // ===================================================================
    // Query.SystemAppointmentSchedule.cs
    // ===================================================================
    /// <summary>
    /// Query of DTO.SystemAppointmentSchedule<br />
    /// </summary>
    [Serializable]
    public class Query: CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call builds a new InstanceTableQuery typed with this namespace's DTOBasic and
        /// SchemaName; nothing is cached between calls.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    } // class
} // namespace
