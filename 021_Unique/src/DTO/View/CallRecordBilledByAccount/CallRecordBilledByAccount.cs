using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.View.CallRecordBilledByAccount
{
  /// <summary>
  /// SchemaDef which defined all the column name of table or view object
  /// </summary>
  public partial class SchemaDef
  {
    #region Table or View Name
    /// <summary>
    /// the initial table name assign by table or view schema
    /// </summary>
    public const string TableOrViewName = "CallRecordBilledByAccount";
    /// <summary>
    /// The order and spelling here must match the DTOBasic attributes and the SchemaName methods. A
    /// rename has to be made in all three places.
    /// </summary>
    public const string FdBACGUID = "BACGUID";
    public const string FdExtension = "Extension";
    public const string FdSiteGUID = "SiteGUID";
    public const string FdSite = "Site";
    /// <summary>
    /// Total_Calls and Total_Cost are totals supplied by the view. On the DTO they are int? and
    /// decimal?, so a NULL total maps to null, not 0.
    /// </summary>
    public const string FdTotalCalls = "Total_Calls";
    public const string FdTotalCost = "Total_Cost";
    public const string FdYearMonth = "Year_Month";
    /// <summary>
    /// Billed_Fiscal_Year is text, like Year_Month, so filters and sorts on it compare strings.
    /// </summary>
    public const string FdBilledFiscalYear = "Billed_Fiscal_Year";
    #endregion
  }

  /// <summary>
  /// Schema Name including table and column names
  /// </summary>
  public partial class SchemaName
  {
    #region Table or View Name
    /// <summary>
    /// Return the table name in string type
    /// </summary>
    /// <returns>table name in string type</returns>
    public string TableOrViewName()
    {
      // This must return the same text as SchemaDef.TableOrViewName. The two are kept separately
      // and must change together.
      return "CallRecordBilledByAccount";
    }
    /// <summary>
    /// Return the column name of BACGUID 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnBACGUID(bool includeTableName = false)
    {
      string strColName = "BACGUID";
      // For example, FnBACGUID(true) gives "CallRecordBilledByAccount.BACGUID". Pass true whenever
      // a join brings in another BACGUID column, or the name is ambiguous.
      if (includeTableName) strColName = "CallRecordBilledByAccount." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of Extension 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnExtension(bool includeTableName = false)
    {
      string strColName = "Extension";
      if (includeTableName) strColName = "CallRecordBilledByAccount." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of SiteGUID 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnSiteGUID(bool includeTableName = false)
    {
      string strColName = "SiteGUID";
      if (includeTableName) strColName = "CallRecordBilledByAccount." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of Site 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnSite(bool includeTableName = false)
    {
      string strColName = "Site";
      if (includeTableName) strColName = "CallRecordBilledByAccount." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of TotalCalls 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnTotalCalls(bool includeTableName = false)
    {
      string strColName = "Total_Calls";
      if (includeTableName) strColName = "CallRecordBilledByAccount." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of TotalCost 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnTotalCost(bool includeTableName = false)
    {
      string strColName = "Total_Cost";
      if (includeTableName) strColName = "CallRecordBilledByAccount." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of YearMonth 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnYearMonth(bool includeTableName = false)
    {
      string strColName = "Year_Month";
      if (includeTableName) strColName = "CallRecordBilledByAccount." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of BilledFiscalYear 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnBilledFiscalYear(bool includeTableName = false)
    {
      string strColName = "Billed_Fiscal_Year";
      if (includeTableName) strColName = "CallRecordBilledByAccount." + strColName;
      return strColName;
    }
    #endregion
  }
  /// <summary>
  /// DTOBasic for CallRecordBilledByAccount
  /// </summary>
  [TableOrView("CallRecordBilledByAccount")]
  [TableName("CallRecordBilledByAccount")]
  [ExplicitColumns]
  [Serializable()]
  public partial class DTOBasic : IDTOBase
  {
    /// <summary>
    /// This view has no GUID column, so this type does not implement GUIDField. BACGUID itself is
    /// nullable.
    /// </summary>
    [Unique.Lib.NPoco.Column("BACGUID")]
    [Unique.Utilities.DTO.Reflection.Column("BACGUID")]
    public System.Guid? BACGUID { get; set; } //BACGUID

    [Unique.Lib.NPoco.Column("Extension")]
    [Unique.Utilities.DTO.Reflection.Column("Extension")]
    public string Extension { get; set; } //Extension

    [Unique.Lib.NPoco.Column("SiteGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
    public System.Guid? SiteGUID { get; set; } //SiteGUID

    [Unique.Lib.NPoco.Column("Site")]
    [Unique.Utilities.DTO.Reflection.Column("Site")]
    public string Site { get; set; } //Site

    /// <summary>
    /// A nullable int caps the count at int.MaxValue. A NULL from the view stays null here.
    /// </summary>
    [Unique.Lib.NPoco.Column("Total_Calls")]
    [Unique.Utilities.DTO.Reflection.Column("Total_Calls")]
    public int? TotalCalls { get; set; } //Total_Calls

    [Unique.Lib.NPoco.Column("Total_Cost")]
    [Unique.Utilities.DTO.Reflection.Column("Total_Cost")]
    public decimal? TotalCost { get; set; } //Total_Cost

    [Unique.Lib.NPoco.Column("Year_Month")]
    [Unique.Utilities.DTO.Reflection.Column("Year_Month")]
    public string YearMonth { get; set; } //Year_Month

    [Unique.Lib.NPoco.Column("Billed_Fiscal_Year")]
    [Unique.Utilities.DTO.Reflection.Column("Billed_Fiscal_Year")]
    public string BilledFiscalYear { get; set; } //Billed_Fiscal_Year

    public DTOBasic Copy()
    {
      // All properties are strings or nullable value types, so the shallow copy shares nothing
      // that can be changed.
      return (DTOBasic)this.MemberwiseClone();
    }
  }

  /// <summary>
  /// Condition class for query on CallRecordBilledByAccount
  /// </summary>
  public partial class Query : CommonQuery<DTOBasic> { }
}
