/*
 * Maps the ArchiveHistory table to DTOBasic and supplies its column names through SchemaName.
 * There is no constants class here: table and column names are written as string literals, both in
 * the attributes and again in each SchemaName method, so a rename has to be made in every place
 * the string appears. Compare.IsMatch checks two of these rows field by field, and Query.GetHelper
 * pairs DTOBasic with SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.ArchiveHistory
{
/// <summary>
/// A stateless source of names. For example, FnUserGUID() returns User_GUID and FnUserGUID(true)
/// returns ArchiveHistory.User_GUID. Each method adds the prefix by joining the table name and a
/// dot in front of the column.
/// </summary>
public class SchemaName
{
    public string TableOrViewName()
    {
        return @"ArchiveHistory";
    }
    public string FnGUID(bool includeTableName = false)
    {
        var ret = @"GUID";
        if (includeTableName)
        {
            ret = @"ArchiveHistory." + ret;
        }
        return ret;
    }
    public string FnUserGUID(bool includeTableName = false)
    {
        var ret = @"User_GUID";
        if (includeTableName)
        {
            ret = @"ArchiveHistory." + ret;
        }
        return ret;
    }
    public string FnIsArchive(bool includeTableName = false)
    {
        var ret = @"Is_Archive";
        if (includeTableName)
        {
            ret = @"ArchiveHistory." + ret;
        }
        return ret;
    }
    public string FnArchiveDate(bool includeTableName = false)
    {
        var ret = @"Archive_Date";
        if (includeTableName)
        {
            ret = @"ArchiveHistory." + ret;
        }
        return ret;
    }
    public string FnNumberOfRecords(bool includeTableName = false)
    {
        var ret = @"Number_Of_Records";
        if (includeTableName)
        {
            ret = @"ArchiveHistory." + ret;
        }
        return ret;
    }
    public string FnCallType(bool includeTableName = false)
    {
        var ret = @"Call_Type";
        if (includeTableName)
        {
            ret = @"ArchiveHistory." + ret;
        }
        return ret;
    }
    public string FnFromDate(bool includeTableName = false)
    {
        var ret = @"From_Date";
        if (includeTableName)
        {
            ret = @"ArchiveHistory." + ret;
        }
        return ret;
    }
    public string FnToDate(bool includeTableName = false)
    {
        var ret = @"To_Date";
        if (includeTableName)
        {
            ret = @"ArchiveHistory." + ret;
        }
        return ret;
    }
    public string FnIsAggregated(bool includeTableName = false)
    {
        var ret = @"Is_Aggregated";
        if (includeTableName)
        {
            ret = @"ArchiveHistory." + ret;
        }
        return ret;
    }
    public string FnElapsedTime(bool includeTableName = false)
    {
        var ret = @"Elapsed_Time";
        if (includeTableName)
        {
            ret = @"ArchiveHistory." + ret;
        }
        return ret;
    }
    public string FnStatus(bool includeTableName = false)
    {
        var ret = @"Status";
        if (includeTableName)
        {
            ret = @"ArchiveHistory." + ret;
        }
        return ret;
    }
    public string FnErrorMessage(bool includeTableName = false)
    {
        var ret = @"Error_Message";
        if (includeTableName)
        {
            ret = @"ArchiveHistory." + ret;
        }
        return ret;
    }
}

#pragma warning disable CS1591
/// <summary>
/// One archive-history row. ExplicitColumns means only properties tagged NPoco.Column are mapped,
/// and the NPoco.PrimaryKey string must stay equal to the GUID column name.
/// </summary>
[Serializable]
[TableOrView("ArchiveHistory")]
[NPoco.TableName("ArchiveHistory")]
[NPoco.PrimaryKey("GUID")]
[NPoco.ExplicitColumns]
public class DTOBasic : IDTOBase, GUIDField
{
    [PrimaryKey]
    [Column("GUID")]
    [NPoco.Column("GUID")]
    public Guid GUID { get; set; }
    /// <summary>
    /// A non-nullable Guid, so a new instance holds Guid.Empty here until it is assigned.
    /// </summary>
    [Column("User_GUID")]
    [NPoco.Column("User_GUID")]
    public Guid UserGUID { get; set; }
    [Column("Is_Archive")]
    [NPoco.Column("Is_Archive")]
    public Boolean IsArchive { get; set; }
    /// <summary>
    /// The DateTime properties are not nullable, so each starts at DateTime.MinValue on a new
    /// instance.
    /// </summary>
    [Column("Archive_Date")]
    [NPoco.Column("Archive_Date")]
    public DateTime ArchiveDate { get; set; }
    [Column("Number_Of_Records")]
    [NPoco.Column("Number_Of_Records")]
    public Int32 NumberOfRecords { get; set; }
    /// <summary>
    /// CallType, Status and ErrorMessage are strings that start as null; this class does not check
    /// them.
    /// </summary>
    [Column("Call_Type")]
    [NPoco.Column("Call_Type")]
    public String CallType { get; set; }
    [Column("From_Date")]
    [NPoco.Column("From_Date")]
    public DateTime FromDate { get; set; }
    [Column("To_Date")]
    [NPoco.Column("To_Date")]
    public DateTime ToDate { get; set; }
    /// <summary>
    /// IsAggregated and ElapsedTime are the only nullable value types here; every other value-type
    /// property always holds a value.
    /// </summary>
    [Column("Is_Aggregated")]
    [NPoco.Column("Is_Aggregated")]
    public Nullable<Boolean> IsAggregated { get; set; }
    [Column("Elapsed_Time")]
    [NPoco.Column("Elapsed_Time")]
    public Nullable<Double> ElapsedTime { get; set; }
    [Column("Status")]
    [NPoco.Column("Status")]
    public String Status { get; set; }
    [Column("Error_Message")]
    [NPoco.Column("Error_Message")]
    public String ErrorMessage { get; set; }

    /// <summary>
    /// Shallow copy. Every property is a value type, a nullable value type or an immutable string,
    /// so the copy and the original can be changed independently.
    /// </summary>
    public DTOBasic Copy()
    {
        return (DTOBasic)MemberwiseClone();
    }
}
#pragma warning restore CS1591
}
