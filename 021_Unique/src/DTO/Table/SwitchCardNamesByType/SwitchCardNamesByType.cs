/*
 * Holds the table and column names of the "Switch Cards" table for building queries. The names
 * appear twice: as compile-time constants in SchemaDef and as instance methods in SchemaName. Each
 * SchemaName method returns the bare column name, or prefixes "Switch Cards." when
 * includeTableName is true. The prefix is plain concatenation with no quoting, so the space in the
 * table name is passed through as it is.
 */
using System;

namespace Unique.DTO.Table.SwitchCardNamesByType
{
#region MetaData

/// <summary>
/// This file contains the Table or View MetaData for target SwitchCardNamesByType
/// </summary>
public class SchemaDef
{
    /// <summary>
    /// SchemaName repeats these same literals, so renaming a column or the table means changing
    /// both classes.
    /// </summary>
    public const String TableOrViewName = "Switch Cards";
    public const String FdGUID = "GUID";
    public const String FdSwitchType = "Switch_Type";
    public const String FdCardType = "Card_Type";
    public const String FdCardName = "Card_Name";
}

public class SchemaName
{
    public String TableOrViewName()
    {
        return "Switch Cards";
    }

    /// <summary>
    /// FnGUID() gives "GUID" and FnGUID(true) gives "Switch Cards.GUID"; the other Fn methods
    /// follow the same pattern.
    /// </summary>
    public String FnGUID(Boolean includeTableName = false)
    {
        String name = "GUID";
        if (includeTableName)
        {
            name = "Switch Cards." + name;
        }

        return name;
    }

    /// <summary>
    /// FnSwitchType(true) returns "Switch Cards.Switch_Type". This tells it apart from
    /// SwitchFeatureDependency's Switch_Type column in a join.
    /// </summary>
    public String FnSwitchType(Boolean includeTableName = false)
    {
        String name = "Switch_Type";
        if (includeTableName)
        {
            name = "Switch Cards." + name;
        }

        return name;
    }

    public String FnCardType(Boolean includeTableName = false)
    {
        String name = "Card_Type";
        if (includeTableName)
        {
            name = "Switch Cards." + name;
        }

        return name;
    }

    public String FnCardName(Boolean includeTableName = false)
    {
        String name = "Card_Name";
        if (includeTableName)
        {
            name = "Switch Cards." + name;
        }

        return name;
    }
}

#endregion
}
