namespace Unique.DTO.Table.SwitchSyncScriptArgs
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
            // No quoting is added around either part of the joined name.
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// SwitchSyncProjectGUID, Not Null
    /// </summary>
    public string FnSwitchSyncProjectGUID(bool includeTableName = false)
    {
        string field = SchemaDef.FdSwitchSyncProjectGUID;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// Script_Parameter_Name, Not Null
    /// </summary>
    public string FnScriptParameterName(bool includeTableName = false)
    {
        // Returns the underscored column name, not the property name. This is
        // "Script_Parameter_Name", or "SwitchSyncScriptArgs.Script_Parameter_Name" with
        // includeTableName set.
        string field = SchemaDef.FdScriptParameterName;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    /// <summary>
    /// Default_Value, Not Null
    /// </summary>
    public string FnDefaultValue(bool includeTableName = false)
    {
        // Likewise this returns "Default_Value" rather than "DefaultValue".
        string field = SchemaDef.FdDefaultValue;
        if (includeTableName)
        {
            field = string.Format("{0}.{1}", SchemaDef.TableOrViewName, field);
        }
        return field;
    }
    }
}
