/*
 * Describes the CustomerCodeEnhancedAccountOrg view for data access. SchemaName returns the view
 * and column names, optionally qualified with the view name. DTOBasic is the row object, and each
 * of its properties is bound to the same column through two Column attributes. Query closes
 * CommonQuery over DTOBasic so that rows are fetched as that type. Each column name is written out
 * in SchemaName and again in both attributes of its property, so a rename must be made in all
 * three places.
 */
using System;
using Unique.CoreBase.DTO;

using Unique.Utilities.DTO.Reflection;

using Unique.Lib.NPoco;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;



namespace Unique.DTO.View.CustomerCodeEnhancedAccountOrg
{

  /// <summary>
  /// The methods are instance methods, so callers create a SchemaName. Each column method returns
  /// the bare name, or, when includeTableName is true, puts "CustomerCodeEnhancedAccountOrg." in
  /// front, as in FnSite(true), which gives "CustomerCodeEnhancedAccountOrg.Site".
  /// </summary>
  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "CustomerCodeEnhancedAccountOrg";
    }

    public string FnGUID(bool includeTableName = false)
    {
      string col = "GUID";
      if (includeTableName)
      {
        // This is plain concatenation with one dot and no quoting or alias, so the result only
        // resolves where the query refers to the view by this exact name.
        col = "CustomerCodeEnhancedAccountOrg." + col;
      }
      return col;
    }

    public string FnCustomerCode(bool includeTableName = false)
    {
      string col = "Customer_Code";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountOrg." + col;
      }
      return col;
    }

    public string FnCloseDate(bool includeTableName = false)
    {
      string col = "Close_Date";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountOrg." + col;
      }
      return col;
    }

    public string FnCustomerName(bool includeTableName = false)
    {
      string col = "Customer_Name";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountOrg." + col;
      }
      return col;
    }

    public string FnPrimaryContactNumber(bool includeTableName = false)
    {
      string col = "Primary_Contact_Number";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountOrg." + col;
      }
      return col;
    }

    public string FnEmailAddress(bool includeTableName = false)
    {
      string col = "Email_Address";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountOrg." + col;
      }
      return col;
    }

    public string FnSite(bool includeTableName = false)
    {
      string col = "Site";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountOrg." + col;
      }
      return col;
    }

    public string FnSiteGUID(bool includeTableName = false)
    {
      string col = "SiteGUID";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountOrg." + col;
      }
      return col;
    }

    /// <summary>
    /// Organization_Name and Organization_Path follow the site columns, and DTOBasic reads both as
    /// strings.
    /// </summary>
    public string FnOrganizationName(bool includeTableName = false)
    {
      string col = "Organization_Name";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountOrg." + col;
      }
      return col;
    }

    public string FnOrganizationPath(bool includeTableName = false)
    {
      string col = "Organization_Path";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountOrg." + col;
      }
      return col;
    }

    public string FnAccountNumber(bool includeTableName = false)
    {
      string col = "Account_Number";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountOrg." + col;
      }
      return col;
    }

    public string FnFiscalYearName(bool includeTableName = false)
    {
      string col = "Fiscal_Year_Name";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountOrg." + col;
      }
      return col;
    }

    /// <summary>
    /// FnBillingSequence() returns "Billing_Sequence"; each method name drops the underscores of
    /// its column name.
    /// </summary>
    public string FnBillingSequence(bool includeTableName = false)
    {
      string col = "Billing_Sequence";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountOrg." + col;
      }
      return col;
    }

    public string FnBillingStartDate(bool includeTableName = false)
    {
      string col = "Billing_Start_Date";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountOrg." + col;
      }
      return col;
    }

    /// <summary>
    /// This is the last column method; the fifteen methods here match the fifteen DTOBasic
    /// properties one for one.
    /// </summary>
    public string FnBillingEndDate(bool includeTableName = false)
    {
      string col = "Billing_End_Date";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountOrg." + col;
      }
      return col;
    }
  }


  /// <summary>
  /// DTOBasic is the row object for the view, and TableOrView and TableName both name it. The
  /// Column types are written fully qualified because both imported namespaces supply one, which
  /// would otherwise be ambiguous.
  /// </summary>
  [Serializable]
  [TableOrView("CustomerCodeEnhancedAccountOrg")]
  [TableName("CustomerCodeEnhancedAccountOrg")]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {

    #region Selectable Property: GUID

    /// <summary>
    /// GUID is the only non-nullable property; the others are strings or nullable types and can
    /// hold null.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public System.Guid GUID { get; set; }

    #endregion

    #region Selectable Property: CustomerCode

    [Unique.Utilities.DTO.Reflection.Column("Customer_Code")]
    [Unique.Lib.NPoco.Column("Customer_Code")]
    public string CustomerCode { get; set; }

    #endregion

    #region Selectable Property: CloseDate

    [Unique.Utilities.DTO.Reflection.Column("Close_Date")]
    [Unique.Lib.NPoco.Column("Close_Date")]
    public DateTime? CloseDate { get; set; }

    #endregion

    #region Selectable Property: CustomerName

    [Unique.Utilities.DTO.Reflection.Column("Customer_Name")]
    [Unique.Lib.NPoco.Column("Customer_Name")]
    public string CustomerName { get; set; }

    #endregion

    #region Selectable Property: PrimaryContactNumber

    [Unique.Utilities.DTO.Reflection.Column("Primary_Contact_Number")]
    [Unique.Lib.NPoco.Column("Primary_Contact_Number")]
    public string PrimaryContactNumber { get; set; }

    #endregion

    #region Selectable Property: EmailAddress

    [Unique.Utilities.DTO.Reflection.Column("Email_Address")]
    [Unique.Lib.NPoco.Column("Email_Address")]
    public string EmailAddress { get; set; }

    #endregion

    #region Selectable Property: Site

    [Unique.Utilities.DTO.Reflection.Column("Site")]
    [Unique.Lib.NPoco.Column("Site")]
    public string Site { get; set; }

    #endregion

    #region Selectable Property: SiteGUID

    [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
    [Unique.Lib.NPoco.Column("SiteGUID")]
    public System.Guid? SiteGUID { get; set; }

    #endregion

    #region Selectable Property: OrganizationName

    [Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
    [Unique.Lib.NPoco.Column("Organization_Name")]
    public string OrganizationName { get; set; }

    #endregion

    #region Selectable Property: OrganizationPath

    /// <summary>
    /// The path is held as one string, exactly as the view returns it; nothing here splits or
    /// parses it.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Organization_Path")]
    [Unique.Lib.NPoco.Column("Organization_Path")]
    public string OrganizationPath { get; set; }

    #endregion

    #region Selectable Property: AccountNumber

    [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
    [Unique.Lib.NPoco.Column("Account_Number")]
    public string AccountNumber { get; set; }

    #endregion

    #region Selectable Property: FiscalYearName

    [Unique.Utilities.DTO.Reflection.Column("Fiscal_Year_Name")]
    [Unique.Lib.NPoco.Column("Fiscal_Year_Name")]
    public string FiscalYearName { get; set; }

    #endregion

    #region Selectable Property: BillingSequence

    /// <summary>
    /// BillingSequence is int?, so a row with no sequence can hold null.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Billing_Sequence")]
    [Unique.Lib.NPoco.Column("Billing_Sequence")]
    public int? BillingSequence { get; set; }

    #endregion

    #region Selectable Property: BillingStartDate

    [Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date")]
    [Unique.Lib.NPoco.Column("Billing_Start_Date")]
    public DateTime? BillingStartDate { get; set; }

    #endregion

    #region Selectable Property: BillingEndDate

    [Unique.Utilities.DTO.Reflection.Column("Billing_End_Date")]
    [Unique.Lib.NPoco.Column("Billing_End_Date")]
    public DateTime? BillingEndDate { get; set; }

    #endregion

    /// <summary>
    /// Makes a shallow MemberwiseClone copy. Because the only properties are strings, Guids and
    /// nullable values, setting a property on the copy leaves the original unchanged, and the as
    /// cast cannot give null here.
    /// </summary>
    public DTOBasic Copy()
    {
      return this.MemberwiseClone() as DTOBasic;
    }

  }

  /// <summary>
  /// An empty subclass that binds CommonQuery to this view's DTOBasic; all of its query behaviour
  /// is inherited.
  /// </summary>
  public class Query:CommonQuery<DTOBasic>
  {

  }
}
