/*
 * Maps rows of the SwitchFeature table, a GUID key plus a Feature_Name string. Each property is
 * tagged for both the reflection utilities and NPoco, and ExplicitColumns restricts NPoco to
 * tagged properties. Copy and Compare.IsMatch duplicate and compare rows. Query.GetHelper gives a
 * helper over DTOBasic and SchemaName, whose methods return the column names with or without a
 * "SwitchFeature." prefix.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchFeature
{
#region DTO

/// <summary>
/// This file contains the Data Transfer Object (DTO) and Helpers classes for Metadata Table SwitchFeature
/// </summary>
[Serializable]
[TableOrView("SwitchFeature")]
[TableName("SwitchFeature")]
[Unique.Lib.NPoco.PrimaryKey("GUID")]
[ExplicitColumns]
public class DTOBasic : IDTOBase, GUIDField
{
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public Guid GUID { get; set; }

    [Unique.Utilities.DTO.Reflection.Column("Feature_Name")]
    [Unique.Lib.NPoco.Column("Feature_Name")]
    public String FeatureName { get; set; }

    /// <summary>
    /// The shallow MemberwiseClone copy is independent, because GUID is a value type and
    /// FeatureName is an immutable string.
    /// </summary>
    public DTOBasic Copy()
    {
        return (DTOBasic)MemberwiseClone();
    }
}

public class Compare
{
    /// <summary>
    /// The GUID is compared first, then FeatureName with ordinal, case-sensitive ==. Two null names
    /// match, and a null argument throws NullReferenceException.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
        if (first.GUID != second.GUID)
            return false;
        if (first.FeatureName != second.FeatureName)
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
/// This file contains the Table or View MetaData for target SwitchFeature
/// </summary>
public class SchemaDef
{
    public const String TableOrViewName = "SwitchFeature";
    public const String FdGUID = "GUID";
    public const String FdFeatureName = "Feature_Name";
}

public class SchemaName
{
    public String TableOrViewName()
    {
        return "SwitchFeature";
    }

    public String FnGUID(Boolean includeTableName = false)
    {
        String name = "GUID";
        if (includeTableName)
        {
            name = "SwitchFeature." + name;
        }

        return name;
    }

    /// <summary>
    /// FnFeatureName(true) returns "SwitchFeature.Feature_Name".
    /// </summary>
    public String FnFeatureName(Boolean includeTableName = false)
    {
        String name = "Feature_Name";
        if (includeTableName)
        {
            name = "SwitchFeature." + name;
        }

        return name;
    }
}

#endregion
}
