/*
 * Maps rows of the SwitchFeatureSoftwareAssociation table. Each row links a Code_GUID to a
 * Software_Load_GUID, and the two together are the key. Properties carry both reflection and NPoco
 * attributes. Copy and Compare.IsMatch duplicate and compare rows, and Query.GetHelper builds a
 * helper typed over DTOBasic and SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchFeatureSoftwareAssoc
{
#region DTO

/// <summary>
/// This file contains the Data Transfer Object (DTO) and Helpers classes for Metadata Table SwitchFeatureSoftwareAssoc
/// </summary>
[Serializable]
[TableOrView("SwitchFeatureSoftwareAssociation")]
[TableName("SwitchFeatureSoftwareAssociation")]
[Unique.Lib.NPoco.PrimaryKey("Code_GUID,Software_Load_GUID")]
[ExplicitColumns]
public class DTOBasic : IDTOBase
{
    /// <summary>
    /// The composite key is declared twice: once by the reflection PrimaryKey on both properties,
    /// and once by the NPoco string "Code_GUID,Software_Load_GUID" on the class.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("Software_Load_GUID")]
    [Unique.Lib.NPoco.Column("Software_Load_GUID")]
    public Guid SoftwareLoadGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("Code_GUID")]
    [Unique.Lib.NPoco.Column("Code_GUID")]
    public Guid CodeGUID { get; set; }

    public DTOBasic Copy()
    {
        return (DTOBasic)MemberwiseClone();
    }
}

public class Compare
{
    /// <summary>
    /// Compares both key Guids, so true means the same association row. A null argument throws
    /// NullReferenceException.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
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
}
