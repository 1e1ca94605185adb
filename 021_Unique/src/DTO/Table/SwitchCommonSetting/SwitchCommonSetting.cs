/*
 * Maps rows of the SwitchCommonSetting table, which holds a key, an integer setting type and a
 * string initial value. Properties carry both reflection and NPoco Column attributes, and
 * ExplicitColumns keeps NPoco to those. Copy and Compare.IsMatch duplicate and compare rows.
 * Query.GetHelper ties DTOBasic to SchemaName for the query layer, and SchemaDef and SchemaName
 * hold the names, with an optional "SwitchCommonSetting." prefix.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchCommonSetting
{
#region DTO

/// <summary>
/// This file contains the Data Transfer Object (DTO) and Helpers classes for Metadata Table SwitchCommonSetting
/// </summary>
[Serializable]
[TableOrView("SwitchCommonSetting")]
[TableName("SwitchCommonSetting")]
[Unique.Lib.NPoco.PrimaryKey("SettingGUID")]
[ExplicitColumns]
public class DTOBasic : IDTOBase
{
    /// <summary>
    /// The key column here is SettingGUID, not GUID, and the class does not implement GUIDField.
    /// Both key attributes, this one and the NPoco one on the class, name SettingGUID.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("SettingGUID")]
    [Unique.Lib.NPoco.Column("SettingGUID")]
    public Guid SettingGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.Column("Setting_Type")]
    [Unique.Lib.NPoco.Column("Setting_Type")]
    public Int32 SettingType { get; set; }

    [Unique.Utilities.DTO.Reflection.Column("Initial_Value")]
    [Unique.Lib.NPoco.Column("Initial_Value")]
    public String InitialValue { get; set; }

    /// <summary>
    /// MemberwiseClone gives a shallow copy. A Guid, an Int32 and an immutable string are its only
    /// fields, so the copy is independent of the original.
    /// </summary>
    public DTOBasic Copy()
    {
        return (DTOBasic)MemberwiseClone();
    }
}

public class Compare
{
    /// <summary>
    /// Compares the key, then the numeric SettingType, then InitialValue with ordinal,
    /// case-sensitive ==; two null InitialValues match. A null argument throws
    /// NullReferenceException.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
        if (first.SettingGUID != second.SettingGUID)
            return false;
        if (first.SettingType != second.SettingType)
            return false;
        if (first.InitialValue != second.InitialValue)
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
/// This file contains the Table or View MetaData for target SwitchCommonSetting
/// </summary>
public class SchemaDef
{
    public const String TableOrViewName = "SwitchCommonSetting";
    public const String FdSettingGUID = "SettingGUID";
    public const String FdSettingType = "Setting_Type";
    public const String FdInitialValue = "Initial_Value";
}

public class SchemaName
{
    public String TableOrViewName()
    {
        return "SwitchCommonSetting";
    }

    /// <summary>
    /// FnSettingGUID(true) returns "SwitchCommonSetting.SettingGUID".
    /// </summary>
    public String FnSettingGUID(Boolean includeTableName = false)
    {
        String name = "SettingGUID";
        if (includeTableName)
        {
            name = "SwitchCommonSetting." + name;
        }

        return name;
    }

    public String FnSettingType(Boolean includeTableName = false)
    {
        String name = "Setting_Type";
        if (includeTableName)
        {
            name = "SwitchCommonSetting." + name;
        }

        return name;
    }

    public String FnInitialValue(Boolean includeTableName = false)
    {
        String name = "Initial_Value";
        if (includeTableName)
        {
            name = "SwitchCommonSetting." + name;
        }

        return name;
    }
}

#endregion
}
