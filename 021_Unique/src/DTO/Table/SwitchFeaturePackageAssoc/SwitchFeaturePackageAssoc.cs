/*
 * Maps rows of the SwitchFeaturePackageAssociation table, which holds only key columns linking a
 * code, a package and a software load. Properties are tagged for both the reflection utilities and
 * NPoco, and ExplicitColumns keeps NPoco to tagged ones. Copy and Compare.IsMatch duplicate and
 * compare rows. Query.GetHelper pairs DTOBasic with SchemaName. The C# names
 * (SwitchFeaturePackageAssoc) differ from the table name, which SchemaDef and SchemaName spell out
 * in full.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchFeaturePackageAssoc
{
#region DTO

/// <summary>
/// This file contains the Data Transfer Object (DTO) and Helpers classes for Metadata Table SwitchFeaturePackageAssoc
/// </summary>
[Serializable]
[TableOrView("SwitchFeaturePackageAssociation")]
[TableName("SwitchFeaturePackageAssociation")]
[Unique.Lib.NPoco.PrimaryKey("Code_GUID,Package_GUID,Software_Load_GUID")]
[ExplicitColumns]
public class DTOBasic : IDTOBase
{
    /// <summary>
    /// Together with the next two properties this forms a three-column composite key. The NPoco
    /// string on the class lists Code_GUID first while the properties start with Package_GUID; both
    /// cover the same three columns.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("Package_GUID")]
    [Unique.Lib.NPoco.Column("Package_GUID")]
    public Guid PackageGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("Software_Load_GUID")]
    [Unique.Lib.NPoco.Column("Software_Load_GUID")]
    public Guid SoftwareLoadGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("Code_GUID")]
    [Unique.Lib.NPoco.Column("Code_GUID")]
    public Guid CodeGUID { get; set; }

    /// <summary>
    /// All three fields are Guids, so the MemberwiseClone copy is fully independent of the
    /// original.
    /// </summary>
    public DTOBasic Copy()
    {
        return (DTOBasic)MemberwiseClone();
    }
}

public class Compare
{
    /// <summary>
    /// Every column is part of the key, so a match means both objects refer to the same association
    /// row. Neither argument may be null.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
        if (first.PackageGUID != second.PackageGUID)
            return false;
        if (first.SoftwareLoadGUID != second.SoftwareLoadGUID)
            return false;
        if (first.CodeGUID != second.CodeGUID)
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
/// This file contains the Table or View MetaData for target SwitchFeaturePackageAssoc
/// </summary>
public class SchemaDef
{
    public const String TableOrViewName = "SwitchFeaturePackageAssociation";
    public const String FdPackageGUID = "Package_GUID";
    public const String FdSoftwareLoadGUID = "Software_Load_GUID";
    public const String FdCodeGUID = "Code_GUID";
}

public class SchemaName
{
    public String TableOrViewName()
    {
        return "SwitchFeaturePackageAssociation";
    }

    /// <summary>
    /// FnPackageGUID(true) returns "SwitchFeaturePackageAssociation.Package_GUID".
    /// </summary>
    public String FnPackageGUID(Boolean includeTableName = false)
    {
        String name = "Package_GUID";
        if (includeTableName)
        {
            name = "SwitchFeaturePackageAssociation." + name;
        }

        return name;
    }

    public String FnSoftwareLoadGUID(Boolean includeTableName = false)
    {
        String name = "Software_Load_GUID";
        if (includeTableName)
        {
            name = "SwitchFeaturePackageAssociation." + name;
        }

        return name;
    }

    /// <summary>
    /// SwitchFeatureSoftwareAssoc also has a Code_GUID column. Pass true in joins with it to get
    /// "SwitchFeaturePackageAssociation.Code_GUID".
    /// </summary>
    public String FnCodeGUID(Boolean includeTableName = false)
    {
        String name = "Code_GUID";
        if (includeTableName)
        {
            name = "SwitchFeaturePackageAssociation." + name;
        }

        return name;
    }
}

#endregion
}
