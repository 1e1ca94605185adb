/*
 * Gives the names and row shape of the ImportedCallRecordUnbilledByAccount view. SchemaDef and
 * SchemaName expose its seven columns as constants or as strings that can be qualified with the
 * view name. DTOBasic maps one row through matching Reflection and NPoco attributes, and Query
 * ties the shared CommonQuery base to that DTO. The layout mirrors the billed view, but here the
 * account key is BACGUID and the period is a single Year_Month string instead of start and end
 * dates, so code written for one view can't be pointed at the other unchanged.
 */
namespace Unique.DTO.View.ImportedCallRecordUnbilledByAccount
{
  public class SchemaDef
  {
    public const string TableOrViewName = "ImportedCallRecordUnbilledByAccount";

    public const string FdBACGUID = "BACGUID";

    public const string FdExtension = "Extension";

    public const string FdSiteGUID = "SiteGUID";

    public const string FdSite = "Site";

    public const string FdTotalCalls = "Total_Calls";

    public const string FdTotalCost = "Total_Cost";

    public const string FdYearMonth = "Year_Month";

  }

  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "ImportedCallRecordUnbilledByAccount";
    }

    /// <summary>
    /// FnBACGUID(true) gives "ImportedCallRecordUnbilledByAccount.BACGUID"; the column name is used
    /// exactly as it stands.
    /// </summary>
    public string FnBACGUID(bool includeTableName = false)
    {
      string fieldName = "BACGUID";
      if (includeTableName)
        fieldName = "ImportedCallRecordUnbilledByAccount." + fieldName;
      return fieldName;
    }

    public string FnExtension(bool includeTableName = false)
    {
      string fieldName = "Extension";
      if (includeTableName)
        fieldName = "ImportedCallRecordUnbilledByAccount." + fieldName;
      return fieldName;
    }

    public string FnSiteGUID(bool includeTableName = false)
    {
      string fieldName = "SiteGUID";
      if (includeTableName)
        fieldName = "ImportedCallRecordUnbilledByAccount." + fieldName;
      return fieldName;
    }

    public string FnSite(bool includeTableName = false)
    {
      string fieldName = "Site";
      if (includeTableName)
        fieldName = "ImportedCallRecordUnbilledByAccount." + fieldName;
      return fieldName;
    }

    public string FnTotalCalls(bool includeTableName = false)
    {
      string fieldName = "Total_Calls";
      if (includeTableName)
        fieldName = "ImportedCallRecordUnbilledByAccount." + fieldName;
      return fieldName;
    }

    public string FnTotalCost(bool includeTableName = false)
    {
      string fieldName = "Total_Cost";
      if (includeTableName)
        fieldName = "ImportedCallRecordUnbilledByAccount." + fieldName;
      return fieldName;
    }

    public string FnYearMonth(bool includeTableName = false)
    {
      string fieldName = "Year_Month";
      if (includeTableName)
        fieldName = "ImportedCallRecordUnbilledByAccount." + fieldName;
      return fieldName;
    }

  }

  [System.Serializable]
  [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("ImportedCallRecordUnbilledByAccount")]
  [Unique.Lib.NPoco.TableName("ImportedCallRecordUnbilledByAccount")]
  [Unique.Lib.NPoco.ExplicitColumns]
  public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
  {
    /// <summary>
    /// This Guid is nullable, so a row may carry no account key; test HasValue before using it.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("BACGUID")]
    [Unique.Lib.NPoco.Column("BACGUID")]
    public System.Guid? BACGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Extension")]
    [Unique.Lib.NPoco.Column("Extension")]
    public string Extension { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
    [Unique.Lib.NPoco.Column("SiteGUID")]
    public System.Guid? SiteGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Site")]
    [Unique.Lib.NPoco.Column("Site")]
    public string Site { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Calls")]
    [Unique.Lib.NPoco.Column("Total_Calls")]
    public int? TotalCalls { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Cost")]
    [Unique.Lib.NPoco.Column("Total_Cost")]
    public decimal? TotalCost { get; set; }

    /// <summary>
    /// Year_Month is held as text, so it sorts and compares as a string, and any date arithmetic
    /// needs parsing first.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Year_Month")]
    [Unique.Lib.NPoco.Column("Year_Month")]
    public string YearMonth { get; set; }

    /// <summary>
    /// MemberwiseClone makes a shallow copy. With only value types and strings in the class, the
    /// copy shares nothing mutable with the original.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }
  }

  public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
  {
    public Query() : base()
    {
    }
  }
}
