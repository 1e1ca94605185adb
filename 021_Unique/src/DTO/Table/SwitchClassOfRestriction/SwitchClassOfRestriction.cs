/*
 * Maps rows of the Switch_Class_Of_Restriction table to DTOBasic and supplies helpers around that
 * type. Each property carries two Column attributes, one read by the reflection utilities and one
 * by NPoco. Because the class is marked ExplicitColumns, NPoco maps only properties that carry its
 * own Column attribute. Copy duplicates a row and Compare.IsMatch tests two rows field by field.
 * Query.GetHelper pairs DTOBasic with SchemaName for the query layer, and SchemaDef and SchemaName
 * give the same names as constants and as methods that can add the table prefix.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchClassOfRestriction
{
#region DTO

/// <summary>
/// This file contains the Data Transfer Object (DTO) and Helpers classes for Metadata Table SwitchClassOfRestriction
/// </summary>
[Serializable]
[TableOrView("Switch_Class_Of_Restriction")]
[TableName("Switch_Class_Of_Restriction")]
[Unique.Lib.NPoco.PrimaryKey("GUID")]
[ExplicitColumns]
public class DTOBasic : IDTOBase, GUIDField
{
    /// <summary>
    /// GUID is the key for both mappers, so this reflection PrimaryKey and the NPoco
    /// PrimaryKey("GUID") on the class must name the same column.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public Guid GUID { get; set; }

    [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
    [Unique.Lib.NPoco.Column("SwitchGUID")]
    public Guid SwitchGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.Column("Class_Of_Restriction")]
    [Unique.Lib.NPoco.Column("Class_Of_Restriction")]
    public String ClassOfRestriction { get; set; }

    [Unique.Utilities.DTO.Reflection.Column("Description")]
    [Unique.Lib.NPoco.Column("Description")]
    public String Description { get; set; }

    /// <summary>
    /// NameGuid is nullable, so a row without one holds null. IsMatch treats two nulls as equal,
    /// and null against any Guid as different.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("NameGuid")]
    [Unique.Lib.NPoco.Column("NameGuid")]
    public Guid? NameGuid { get; set; }

    /// <summary>
    /// MemberwiseClone makes a shallow copy. Every field here is a Guid, a Guid? or an immutable
    /// string, so setting properties on the copy never changes the original.
    /// </summary>
    public DTOBasic Copy()
    {
        return (DTOBasic)MemberwiseClone();
    }
}

public class Compare
{
    /// <summary>
    /// Fields are compared in declaration order and the first difference returns false. Strings use
    /// ordinal, case-sensitive ==, so "COR1" and "cor1" differ while two null Descriptions match.
    /// Neither argument may be null: a null one throws NullReferenceException at the first property
    /// read.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
        if (first.GUID != second.GUID)
            return false;
        if (first.SwitchGUID != second.SwitchGUID)
            return false;
        if (first.ClassOfRestriction != second.ClassOfRestriction)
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
    /// Each call builds a new InstanceTableQuery, typed over this namespace's DTOBasic and
    /// SchemaName, so nothing is shared between callers here.
    /// </summary>
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
        return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
}

#endregion

#region MetaData

/// <summary>
/// This file contains the Table or View MetaData for target SwitchClassOfRestriction
/// </summary>
public class SchemaDef
{
    public const String TableOrViewName = "Switch_Class_Of_Restriction";
    public const String FdGUID = "GUID";
    public const String FdSwitchGUID = "SwitchGUID";
    public const String FdClassOfRestriction = "Class_Of_Restriction";
    public const String FdDescription = "Description";
    public const String FdNameGuid = "NameGuid";
}

public class SchemaName
{
    public String TableOrViewName()
    {
        return "Switch_Class_Of_Restriction";
    }

    /// <summary>
    /// FnGUID(true) returns "Switch_Class_Of_Restriction.GUID", and without the argument just
    /// "GUID".
    /// </summary>
    public String FnGUID(Boolean includeTableName = false)
    {
        String name = "GUID";
        if (includeTableName)
        {
            name = "Switch_Class_Of_Restriction." + name;
        }

        return name;
    }

    public String FnSwitchGUID(Boolean includeTableName = false)
    {
        String name = "SwitchGUID";
        if (includeTableName)
        {
            name = "Switch_Class_Of_Restriction." + name;
        }

        return name;
    }

    /// <summary>
    /// Returns "Class_Of_Restriction", or "Switch_Class_Of_Restriction.Class_Of_Restriction" when
    /// includeTableName is true.
    /// </summary>
    public String FnClassOfRestriction(Boolean includeTableName = false)
    {
        String name = "Class_Of_Restriction";
        if (includeTableName)
        {
            name = "Switch_Class_Of_Restriction." + name;
        }

        return name;
    }

    public String FnDescription(Boolean includeTableName = false)
    {
        String name = "Description";
        if (includeTableName)
        {
            name = "Switch_Class_Of_Restriction." + name;
        }

        return name;
    }

    public String FnNameGuid(Boolean includeTableName = false)
    {
        String name = "NameGuid";
        if (includeTableName)
        {
            name = "Switch_Class_Of_Restriction." + name;
        }

        return name;
    }
}

#endregion
}
