namespace Unique.DTO.Table.SwitchSyncWeekly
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
            // Returns the SchemaDef constant, so callers using this method and callers using the
            // const always agree on the table name.
            return SchemaDef.TableOrViewName;
        }
    /// <summary>
    /// GUID, PK (PrimaryKey), Not Null
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
        // By default only the bare column name is returned, for example "GUID".
        string field = SchemaDef.FdGUID;
        if (includeTableName)
        {
            // Table and column are joined with a dot, with no quoting or brackets, so FnGUID(true)
            // gives "SwitchSyncWeekly.GUID". Any escaping has to be added by the caller.
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// Request main guid.
    /// RequestMainGUID, Not Null
    /// </summary>
    public string FnRequestMainGUID(bool includeTableName = false)
    {
        string field = SchemaDef.FdRequestMainGUID;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// The number of weeks to preform the action (ie. every 2 weeks, every 3 weeks, etc)
    /// NumberOfWeeks, Not Null
    /// </summary>
    public string FnNumberOfWeeks(bool includeTableName = false)
    {
        // Follows the same pattern as FnGUID. With the prefix this gives
        // "SwitchSyncWeekly.NumberOfWeeks".
        string field = SchemaDef.FdNumberOfWeeks;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// Selected day of week (Sun)
    /// Sunday, Not Null
    /// </summary>
    public string FnSunday(bool includeTableName = false)
    {
        // The seven day methods differ only in the constant they read, each using the full English
        // day name, as in "SwitchSyncWeekly.Sunday".
        string field = SchemaDef.FdSunday;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// Selected day of week (Mon)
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
    /// Selected day of week (Tue)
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
    /// Selected day of week (Wed)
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
    /// Selected day of week (Thu)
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
    /// Selected day of week (Fri)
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
    /// Selected day of week (Sat)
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
    }
}
