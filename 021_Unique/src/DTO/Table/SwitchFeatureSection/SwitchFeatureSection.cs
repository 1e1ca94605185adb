/*
 * Maps rows of the SwitchFeatureSection table: a GUID key, a section name and a manufacturer
 * section identifier, all but the key as strings. Properties carry both reflection and NPoco
 * Column attributes, and ExplicitColumns keeps NPoco to those. Copy and Compare.IsMatch duplicate
 * and compare rows. Query.GetHelper pairs DTOBasic with SchemaName, and SchemaDef and SchemaName
 * give the names with an optional "SwitchFeatureSection." prefix.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchFeatureSection
{
#region DTO

/// <summary>
/// This file contains the Data Transfer Object (DTO) and Helpers classes for Metadata Table SwitchFeatureSection
/// </summary>
[Serializable]
[TableOrView("SwitchFeatureSection")]
[TableName("SwitchFeatureSection")]
[Unique.Lib.NPoco.PrimaryKey("GUID")]
[ExplicitColumns]
public class DTOBasic : IDTOBase, GUIDField
{
    /// <summary>
    /// GUID is the key for both mappers and must match the NPoco PrimaryKey("GUID") on the class.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public Guid GUID { get; set; }

    [Unique.Utilities.DTO.Reflection.Column("Switch_Feature_Section_Name")]
    [Unique.Lib.NPoco.Column("Switch_Feature_Section_Name")]
    public String SwitchFeatureSectionName { get; set; }

    [Unique.Utilities.DTO.Reflection.Column("Manufacturer_Section_Identifier")]
    [Unique.Lib.NPoco.Column("Manufacturer_Section_Identifier")]
    public String ManufacturerSectionIdentifier { get; set; }

    /// <summary>
    /// MemberwiseClone copies the Guid and two string references. Strings are immutable, so later
    /// changes to the copy leave the original as it was.
    /// </summary>
    public DTOBasic Copy()
    {
        return (DTOBasic)MemberwiseClone();
    }
}

public class Compare
{
    /// <summary>
    /// Returns false at the first differing field. Both strings compare ordinally and
    /// case-sensitively, so "Sec A" and "sec a" differ, while two nulls match. A null argument
    /// throws NullReferenceException.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
        if (first.GUID != second.GUID)
            return false;
        if (first.SwitchFeatureSectionName != second.SwitchFeatureSectionName)
            return false;
        if (first.ManufacturerSectionIdentifier != second.ManufacturerSectionIdentifier)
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
/// This file contains the Table or View MetaData for target SwitchFeatureSection
/// </summary>
public class SchemaDef
{
    public const String TableOrViewName = "SwitchFeatureSection";
    public const String FdGUID = "GUID";
    public const String FdSwitchFeatureSectionName = "Switch_Feature_Section_Name";
    public const String FdManufacturerSectionIdentifier = "Manufacturer_Section_Identifier";
}

public class SchemaName
{
    public String TableOrViewName()
    {
        return "SwitchFeatureSection";
    }

    public String FnGUID(Boolean includeTableName = false)
    {
        String name = "GUID";
        if (includeTableName)
        {
            name = "SwitchFeatureSection." + name;
        }

        return name;
    }

    public String FnSwitchFeatureSectionName(Boolean includeTableName = false)
    {
        String name = "Switch_Feature_Section_Name";
        if (includeTableName)
        {
            name = "SwitchFeatureSection." + name;
        }

        return name;
    }

    /// <summary>
    /// FnManufacturerSectionIdentifier(true) returns
    /// "SwitchFeatureSection.Manufacturer_Section_Identifier".
    /// </summary>
    public String FnManufacturerSectionIdentifier(Boolean includeTableName = false)
    {
        String name = "Manufacturer_Section_Identifier";
        if (includeTableName)
        {
            name = "SwitchFeatureSection." + name;
        }

        return name;
    }
}

#endregion
}
