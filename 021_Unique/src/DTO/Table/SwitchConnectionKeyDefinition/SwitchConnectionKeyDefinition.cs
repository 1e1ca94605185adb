/*
 * Maps rows of the "Switch Connection Key" table, whose key is the string Connection_Key rather
 * than the GUID column. Properties carry both reflection and NPoco Column attributes, and
 * ExplicitColumns keeps NPoco to those. Copy and Compare.IsMatch duplicate and compare rows, and
 * Query.GetHelper gives the query layer a helper over DTOBasic and SchemaName. SchemaName methods
 * prefix "Switch Connection Key." unquoted, space included.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchConnectionKeyDefinition
{
#region DTO

/// <summary>
/// This file contains the Data Transfer Object (DTO) and Helpers classes for Metadata Table SwitchConnectionKeyDefinition
/// </summary>
[Serializable]
[TableOrView("Switch Connection Key")]
[TableName("Switch Connection Key")]
[Unique.Lib.NPoco.PrimaryKey("Connection_Key")]
[ExplicitColumns]
public class DTOBasic : IDTOBase, GUIDField
{
    /// <summary>
    /// GUID has no PrimaryKey attribute here; it is an ordinary column, although the class still
    /// implements GUIDField.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public Guid GUID { get; set; }

    /// <summary>
    /// Connection_Key is the key for both mappers. It is a string, so key matching in IsMatch is
    /// exact and case-sensitive.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("Connection_Key")]
    [Unique.Lib.NPoco.Column("Connection_Key")]
    public String ConnectionKey { get; set; }

    [Unique.Utilities.DTO.Reflection.Column("Description")]
    [Unique.Lib.NPoco.Column("Description")]
    public String Description { get; set; }

    /// <summary>
    /// The shallow copy from MemberwiseClone is enough here, because all fields are a Guid or
    /// immutable strings.
    /// </summary>
    public DTOBasic Copy()
    {
        return (DTOBasic)MemberwiseClone();
    }
}

public class Compare
{
    /// <summary>
    /// Returns false at the first differing field. "KEY1" and "key1" count as different keys, and
    /// two null Descriptions match. Neither argument may be null.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
        if (first.GUID != second.GUID)
            return false;
        if (first.ConnectionKey != second.ConnectionKey)
            return false;
        if (first.Description != second.Description)
            return false;
        return true;
    }
}

#endregion

#region QUERY

public class Query : CommonTableQuery<DTOBasic>
{
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
        return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
}

#endregion

#region MetaData

/// <summary>
/// This file contains the Table or View MetaData for target SwitchConnectionKeyDefinition
/// </summary>
public class SchemaDef
{
    public const String TableOrViewName = "Switch Connection Key";
    public const String FdGUID = "GUID";
    public const String FdConnectionKey = "Connection_Key";
    public const String FdDescription = "Description";
}

public class SchemaName
{
    public String TableOrViewName()
    {
        return "Switch Connection Key";
    }

    public String FnGUID(Boolean includeTableName = false)
    {
        String name = "GUID";
        if (includeTableName)
        {
            // FnGUID(true) gives "Switch Connection Key.GUID" with the space kept.
            name = "Switch Connection Key." + name;
        }

        return name;
    }

    public String FnConnectionKey(Boolean includeTableName = false)
    {
        String name = "Connection_Key";
        if (includeTableName)
        {
            name = "Switch Connection Key." + name;
        }

        return name;
    }

    public String FnDescription(Boolean includeTableName = false)
    {
        String name = "Description";
        if (includeTableName)
        {
            name = "Switch Connection Key." + name;
        }

        return name;
    }
}

#endregion
}
