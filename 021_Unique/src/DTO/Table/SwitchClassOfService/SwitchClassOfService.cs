/*
 * Maps rows of the SwitchClassOfService table to DTOBasic, mirroring the class-of-restriction
 * layout with a Class_Of_Service column in its place. Properties are tagged for both the
 * reflection utilities and NPoco, and ExplicitColumns limits NPoco to the tagged ones. Copy and
 * Compare.IsMatch duplicate and compare rows. Query.GetHelper hands the query layer a helper built
 * on DTOBasic and SchemaName. SchemaDef and SchemaName hold the table and column names, SchemaName
 * optionally prefixing "SwitchClassOfService.".
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchClassOfService
{
#region DTO

/// <summary>
/// This file contains the Data Transfer Object (DTO) and Helpers classes for Metadata Table SwitchClassOfService
/// </summary>
[Serializable]
[TableOrView("SwitchClassOfService")]
[TableName("SwitchClassOfService")]
[Unique.Lib.NPoco.PrimaryKey("GUID")]
[ExplicitColumns]
public class DTOBasic : IDTOBase, GUIDField
{
    /// <summary>
    /// GUID is the key, named both by this reflection PrimaryKey and by the NPoco
    /// PrimaryKey("GUID") on the class; the two must agree.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public Guid GUID { get; set; }

    [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
    [Unique.Lib.NPoco.Column("SwitchGUID")]
    public Guid SwitchGUID { get; set; }

    /// <summary>
    /// The column is spelled with underscores ("Class_Of_Service") while the table name has none,
    /// so the property name cannot be used as the column name.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Class_Of_Service")]
    [Unique.Lib.NPoco.Column("Class_Of_Service")]
    public String ClassOfService { get; set; }

    [Unique.Utilities.DTO.Reflection.Column("Description")]
    [Unique.Lib.NPoco.Column("Description")]
    public String Description { get; set; }

    [Unique.Utilities.DTO.Reflection.Column("NameGuid")]
    [Unique.Lib.NPoco.Column("NameGuid")]
    public Guid? NameGuid { get; set; }

    /// <summary>
    /// Shallow copy via MemberwiseClone. With only Guid, Guid? and string fields, the copy's
    /// properties can be changed without affecting the original.
    /// </summary>
    public DTOBasic Copy()
    {
        return (DTOBasic)MemberwiseClone();
    }
}

public class Compare
{
    /// <summary>
    /// Returns false at the first differing field. Strings compare ordinally and case-sensitively,
    /// two null strings or two null NameGuids count as equal, and a null argument throws
    /// NullReferenceException.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
        if (first.GUID != second.GUID)
            return false;
        if (first.SwitchGUID != second.SwitchGUID)
            return false;
        if (first.ClassOfService != second.ClassOfService)
            return false;
        if (first.Description != second.Description)
            return false;
        if (first.NameGuid != second.NameGuid)
            return false;
        return true;
    }
}

#endregion

#region QUERY

public class Query : CommonTableQuery<DTOBasic>
{
    /// <summary>
    /// Returns a fresh InstanceTableQuery on every call, bound to DTOBasic and SchemaName.
    /// </summary>
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
        return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
}

#endregion

#region MetaData

/// <summary>
/// This file contains the Table or View MetaData for target SwitchClassOfService
/// </summary>
public class SchemaDef
{
    public const String TableOrViewName = "SwitchClassOfService";
    public const String FdGUID = "GUID";
    public const String FdSwitchGUID = "SwitchGUID";
    public const String FdClassOfService = "Class_Of_Service";
    public const String FdDescription = "Description";
    public const String FdNameGuid = "NameGuid";
}

public class SchemaName
{
    public String TableOrViewName()
    {
        return "SwitchClassOfService";
    }

    /// <summary>
    /// FnGUID(true) yields "SwitchClassOfService.GUID".
    /// </summary>
    public String FnGUID(Boolean includeTableName = false)
    {
        String name = "GUID";
        if (includeTableName)
        {
            name = "SwitchClassOfService." + name;
        }

        return name;
    }

    public String FnSwitchGUID(Boolean includeTableName = false)
    {
        String name = "SwitchGUID";
        if (includeTableName)
        {
            name = "SwitchClassOfService." + name;
        }

        return name;
    }

    public String FnClassOfService(Boolean includeTableName = false)
    {
        String name = "Class_Of_Service";
        if (includeTableName)
        {
            name = "SwitchClassOfService." + name;
        }

        return name;
    }

    public String FnDescription(Boolean includeTableName = false)
    {
        String name = "Description";
        if (includeTableName)
        {
            name = "SwitchClassOfService." + name;
        }

        return name;
    }

    public String FnNameGuid(Boolean includeTableName = false)
    {
        String name = "NameGuid";
        if (includeTableName)
        {
            name = "SwitchClassOfService." + name;
        }

        return name;
    }
}

#endregion
}
