/*
 * Describes the ImportedCallRecordBilledByAccount view for code that builds queries on it or reads
 * rows from it. SchemaDef and SchemaName supply its nine column names, either as constants or as
 * strings that can be qualified with the view name. DTOBasic holds one row, with each property
 * tied to its column by attributes, and Query binds the shared CommonQuery base to DTOBasic. The
 * column text is repeated in all three places and must be changed together.
 */
namespace Unique.DTO.View.ImportedCallRecordBilledByAccount
{
  public class SchemaDef
  {
    public const string TableOrViewName = "ImportedCallRecordBilledByAccount";

    public const string FdBillingAccountGUID = "BillingAccountGUID";

    public const string FdExtension = "Extension";

    public const string FdSiteGUID = "SiteGUID";

    public const string FdSite = "Site";

    public const string FdTotalCalls = "Total_Calls";

    public const string FdTotalCost = "Total_Cost";

    public const string FdBillingStartDate = "Billing_Start_Date";

    public const string FdBillingEndDate = "Billing_End_Date";

    public const string FdBilledFiscalYear = "Billed_Fiscal_Year";

  }

  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "ImportedCallRecordBilledByAccount";
    }

    /// <summary>
    /// For example, FnBillingAccountGUID() returns "BillingAccountGUID" and
    /// FnBillingAccountGUID(true) returns "ImportedCallRecordBilledByAccount.BillingAccountGUID".
    /// </summary>
    public string FnBillingAccountGUID(bool includeTableName = false)
    {
      string fieldName = "BillingAccountGUID";
      if (includeTableName)
        fieldName = "ImportedCallRecordBilledByAccount." + fieldName;
      return fieldName;
    }

    public string FnExtension(bool includeTableName = false)
    {
      string fieldName = "Extension";
      if (includeTableName)
        fieldName = "ImportedCallRecordBilledByAccount." + fieldName;
      return fieldName;
    }

    public string FnSiteGUID(bool includeTableName = false)
    {
      string fieldName = "SiteGUID";
      if (includeTableName)
        fieldName = "ImportedCallRecordBilledByAccount." + fieldName;
      return fieldName;
    }

    public string FnSite(bool includeTableName = false)
    {
      string fieldName = "Site";
      if (includeTableName)
        fieldName = "ImportedCallRecordBilledByAccount." + fieldName;
      return fieldName;
    }

    public string FnTotalCalls(bool includeTableName = false)
    {
      string fieldName = "Total_Calls";
      if (includeTableName)
        fieldName = "ImportedCallRecordBilledByAccount." + fieldName;
      return fieldName;
    }

    public string FnTotalCost(bool includeTableName = false)
    {
      string fieldName = "Total_Cost";
      if (includeTableName)
        fieldName = "ImportedCallRecordBilledByAccount." + fieldName;
      return fieldName;
    }

    public string FnBillingStartDate(bool includeTableName = false)
    {
      string fieldName = "Billing_Start_Date";
      if (includeTableName)
        fieldName = "ImportedCallRecordBilledByAccount." + fieldName;
      return fieldName;
    }

    public string FnBillingEndDate(bool includeTableName = false)
    {
      string fieldName = "Billing_End_Date";
      if (includeTableName)
        fieldName = "ImportedCallRecordBilledByAccount." + fieldName;
      return fieldName;
    }

    public string FnBilledFiscalYear(bool includeTableName = false)
    {
      string fieldName = "Billed_Fiscal_Year";
      if (includeTableName)
        fieldName = "ImportedCallRecordBilledByAccount." + fieldName;
      return fieldName;
    }

  }

  /// <summary>
  /// Two sets of attributes carry the same names: the Reflection ones and the NPoco ones. Under
  /// ExplicitColumns, NPoco maps only properties marked with Column, so a new property without that
  /// attribute is left out of the mapping.
  /// </summary>
  [System.Serializable]
  [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("ImportedCallRecordBilledByAccount")]
  [Unique.Lib.NPoco.TableName("ImportedCallRecordBilledByAccount")]
  [Unique.Lib.NPoco.ExplicitColumns]
  public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
  {
    /// <summary>
    /// Every property is either nullable or a string, so a row may leave any column empty. Check
    /// HasValue before using the Guid, count, cost or date values.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAccountGUID")]
    [Unique.Lib.NPoco.Column("BillingAccountGUID")]
    public System.Guid? BillingAccountGUID { get; set; }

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

    /// <summary>
    /// decimal keeps costs in base ten, so amounts such as 0.10 add up exactly instead of picking
    /// up the rounding drift a double would.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Cost")]
    [Unique.Lib.NPoco.Column("Total_Cost")]
    public decimal? TotalCost { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Start_Date")]
    [Unique.Lib.NPoco.Column("Billing_Start_Date")]
    public System.DateTime? BillingStartDate { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_End_Date")]
    [Unique.Lib.NPoco.Column("Billing_End_Date")]
    public System.DateTime? BillingEndDate { get; set; }

    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Billed_Fiscal_Year")]
    [Unique.Lib.NPoco.Column("Billed_Fiscal_Year")]
    public string BilledFiscalYear { get; set; }

    /// <summary>
    /// MemberwiseClone makes a shallow copy. Every property here is a value type or an immutable
    /// string, so changing the copy never affects the original.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }
  }

  /// <summary>
  /// Adds nothing to CommonQuery; it only fixes the row type to this namespace's DTOBasic.
  /// </summary>
  public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
  {
    public Query() : base()
    {
    }
  }
}
