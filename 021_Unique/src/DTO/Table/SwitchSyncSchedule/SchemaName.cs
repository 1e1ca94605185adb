namespace Unique.DTO.Table.SwitchSyncSchedule
{
    /// <summary>
    /// Provides table name and field name references.  Use this instead of
    /// hardcoded strings.  Avoid problems when SQL schema changes.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Gets the table or view name.
        /// </summary>
        /// <returns>Schema name</returns>
        public string TableOrViewName()
        {
            // Returns the SchemaDef constant, so this method and the const always give the same
            // table name.
            return SchemaDef.TableOrViewName;
        }
    /// <summary>
    /// GUID, PK (PrimaryKey), Not Null
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
        string field = SchemaDef.FdGUID;
        if (includeTableName)
        {
            // The prefixed form joins table and column with a dot and adds no escaping, so
            // FnGUID(true) gives "SwitchSyncSchedule.GUID".
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// SwitchGUID, Not Null
    /// </summary>
    public string FnSwitchGUID(bool includeTableName = false)
    {
        string field = SchemaDef.FdSwitchGUID;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// The type of the switch.
    /// 0 = main switch
    /// 1 = child switch
    /// SwitchType, Not Null
    /// </summary>
    public string FnSwitchType(bool includeTableName = false)
    {
        // Only the column name is returned. The 0 for main and 1 for child codes above are not
        // checked anywhere in this class.
        string field = SchemaDef.FdSwitchType;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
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
    public string FnSyncType(bool includeTableName = false)
    {
        // With the prefix this gives "SwitchSyncSchedule.SyncType". The values 0 to 6 listed above
        // are the documented meanings of the stored byte, not a checked range.
        string field = SchemaDef.FdSyncType;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// The sync start date time.
    /// StartDateTime, Not Null
    /// </summary>
    public string FnStartDateTime(bool includeTableName = false)
    {
        string field = SchemaDef.FdStartDateTime;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// The sync next date time.
    /// NextDateTime, Null
    /// </summary>
    public string FnNextDateTime(bool includeTableName = false)
    {
        // NextDateTime is the one nullable column here. In SQL, a comparison with = never matches
        // a NULL row, so filters on this name need IS NULL to find unscheduled rows.
        string field = SchemaDef.FdNextDateTime;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// Current recurrence interval of whatever sync type option this relates to.
    /// RecurrenceInterval, Not Null
    /// </summary>
    public string FnRecurrenceInterval(bool includeTableName = false)
    {
        // RecurrenceInterval is stored as a byte, so its values range from 0 to 255.
        string field = SchemaDef.FdRecurrenceInterval;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// The daily interval type.
    /// 0 = Every X Days
    /// 1 = Every Weekday
    /// DailyInterval, Not Null
    /// </summary>
    public string FnDailyInterval(bool includeTableName = false)
    {
        // DailyInterval holds a mode rather than a count: 0 means every X days and 1 means every
        // weekday.
        string field = SchemaDef.FdDailyInterval;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// The daily weekly monthly count option type.
    /// 0 = Every X Time(s)
    /// 1 = Specific Count
    /// DailyWeeklyMonthlyCount, Not Null
    /// </summary>
    public string FnDailyWeeklyMonthlyCount(bool includeTableName = false)
    {
        // This is also a mode flag, 0 or 1, and not a number of repetitions.
        string field = SchemaDef.FdDailyWeeklyMonthlyCount;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// Sunday setting
    /// Sunday, Not Null
    /// </summary>
    public string FnSunday(bool includeTableName = false)
    {
        // The seven day methods follow FnGUID exactly, and only the column differs, for example
        // "SwitchSyncSchedule.Sunday".
        string field = SchemaDef.FdSunday;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// Monday setting
    /// Monday, Not Null
    /// </summary>
    public string FnMonday(bool includeTableName = false)
    {
        string field = SchemaDef.FdMonday;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// Tuesday setting
    /// Tuesday, Not Null
    /// </summary>
    public string FnTuesday(bool includeTableName = false)
    {
        string field = SchemaDef.FdTuesday;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// Wednesday setting
    /// Wednesday, Not Null
    /// </summary>
    public string FnWednesday(bool includeTableName = false)
    {
        string field = SchemaDef.FdWednesday;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// Thursday setting
    /// Thursday, Not Null
    /// </summary>
    public string FnThursday(bool includeTableName = false)
    {
        string field = SchemaDef.FdThursday;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// Fridays setting
    /// Friday, Not Null
    /// </summary>
    public string FnFriday(bool includeTableName = false)
    {
        string field = SchemaDef.FdFriday;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// Saturday setting
    /// Saturday, Not Null
    /// </summary>
    public string FnSaturday(bool includeTableName = false)
    {
        string field = SchemaDef.FdSaturday;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// Interval * for month option
    /// MonthInterval, Not Null
    /// </summary>
    public string FnMonthInterval(bool includeTableName = false)
    {
        // The four month columns are bytes, each with the same 0 to 255 range, and get the
        // "SwitchSyncSchedule." prefix when requested.
        string field = SchemaDef.FdMonthInterval;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// The number of the day in the month to execute.
    /// MonthDayNumber, Not Null
    /// </summary>
    public string FnMonthDayNumber(bool includeTableName = false)
    {
        string field = SchemaDef.FdMonthDayNumber;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// The order of the week to execute.
    /// MonthTheWeekOrder, Not Null
    /// </summary>
    public string FnMonthTheWeekOrder(bool includeTableName = false)
    {
        string field = SchemaDef.FdMonthTheWeekOrder;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// The day of the week to execute.
    /// MonthTheWeekDayType, Not Null
    /// </summary>
    public string FnMonthTheWeekDayType(bool includeTableName = false)
    {
        string field = SchemaDef.FdMonthTheWeekDayType;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    }
}
