namespace Unique.DTO.Table.SwitchSyncRequestAssoc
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
            // Returns the same value as the SchemaDef constant, so both stay in step.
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
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// SwitchSyncRequestGUID, Not Null
    /// </summary>
    public string FnSwitchSyncRequestGUID(bool includeTableName = false)
    {
        // With the prefix this gives "SwitchSyncRequestAssoc.SwitchSyncRequestGUID". The dot join
        // adds no quoting.
        string field = SchemaDef.FdSwitchSyncRequestGUID;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// SystemDataChangeGUID, Not Null
    /// </summary>
    public string FnSystemDataChangeGUID(bool includeTableName = false)
    {
        string field = SchemaDef.FdSystemDataChangeGUID;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    }
}
