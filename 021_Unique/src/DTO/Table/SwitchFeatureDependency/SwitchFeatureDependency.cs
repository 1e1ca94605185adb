/*
 * Maps rows of the SwitchFeatureDependency table. Each row links a CodeGuid to a RequiredCodeGuid
 * for one Switch_Type, and the three columns together form the key. Properties are tagged for both
 * reflection and NPoco, with ExplicitColumns limiting NPoco to tagged ones. Copy and
 * Compare.IsMatch duplicate and compare rows, and Query.GetHelper pairs DTOBasic with SchemaName.
 * SchemaName methods can prefix "SwitchFeatureDependency.".
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchFeatureDependency
{
#region DTO

/// <summary>
/// This file contains the Data Transfer Object (DTO) and Helpers classes for Metadata Table SwitchFeatureDependency
/// </summary>
[Serializable]
[TableOrView("SwitchFeatureDependency")]
[TableName("SwitchFeatureDependency")]
[Unique.Lib.NPoco.PrimaryKey("CodeGuid,RequiredCodeGuid,Switch_Type")]
[ExplicitColumns]
public class DTOBasic : IDTOBase
{
    /// <summary>
    /// This is one of three reflection PrimaryKey properties forming a composite key. NPoco
    /// receives the same three columns as the single comma-separated string on the class, so adding
    /// or removing a key column means changing both places.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("CodeGuid")]
    [Unique.Lib.NPoco.Column("CodeGuid")]
    public Guid CodeGuid { get; set; }

    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("RequiredCodeGuid")]
    [Unique.Lib.NPoco.Column("RequiredCodeGuid")]
    public Guid RequiredCodeGuid { get; set; }

    /// <summary>
    /// SwitchType is a Byte, so it holds values from 0 to 255.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("Switch_Type")]
    [Unique.Lib.NPoco.Column("Switch_Type")]
    public Byte SwitchType { get; set; }

    /// <summary>
    /// Every field is a value type (two Guids and a Byte), so the MemberwiseClone copy shares
    /// nothing with the original.
    /// </summary>
    public DTOBasic Copy()
    {
        return (DTOBasic)MemberwiseClone();
    }
}

public class Compare
{
    /// <summary>
    /// Compares only the three key columns, so true means both objects name the same dependency
    /// row. A null argument throws NullReferenceException.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
        if (first.CodeGuid != second.CodeGuid)
            return false;
        if (first.RequiredCodeGuid != second.RequiredCodeGuid)
            return false;
        if (first.SwitchType != second.SwitchType)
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
/// This file contains the Table or View MetaData for target SwitchFeatureDependency
/// </summary>
public class SchemaDef
{
    public const String TableOrViewName = "SwitchFeatureDependency";
    public const String FdCodeGuid = "CodeGuid";
    public const String FdRequiredCodeGuid = "RequiredCodeGuid";
    public const String FdSwitchType = "Switch_Type";
}

public class SchemaName
{
    public String TableOrViewName()
    {
        return "SwitchFeatureDependency";
    }

    public String FnCodeGuid(Boolean includeTableName = false)
    {
        String name = "CodeGuid";
        if (includeTableName)
        {
            name = "SwitchFeatureDependency." + name;
        }

        return name;
    }

    public String FnRequiredCodeGuid(Boolean includeTableName = false)
    {
        String name = "RequiredCodeGuid";
        if (includeTableName)
        {
            name = "SwitchFeatureDependency." + name;
        }

        return name;
    }

    /// <summary>
    /// FnSwitchType(true) gives "SwitchFeatureDependency.Switch_Type".
    /// </summary>
    public String FnSwitchType(Boolean includeTableName = false)
    {
        String name = "Switch_Type";
        if (includeTableName)
        {
            name = "SwitchFeatureDependency." + name;
        }

        return name;
    }
}

#endregion
}
