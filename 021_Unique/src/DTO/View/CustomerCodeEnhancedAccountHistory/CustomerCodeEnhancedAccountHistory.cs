/*
 * Maps the CustomerCodeEnhancedAccountHistory view in three parallel forms. SchemaDef gives the
 * view and column names as constants, and SchemaName returns the same names from instance methods
 * that can put the view name in front. DTOBasic is the row object, and its properties are bound to
 * those columns by attributes. Query closes CommonQuery over DTOBasic, so rows of this view are
 * fetched through that shared base as DTOBasic. Each column name is written out separately in
 * every form, so a renamed or added column must be changed in SchemaDef, in SchemaName and in both
 * Column attributes of DTOBasic together.
 */
using System;
using Unique.CoreBase.DTO;

using Unique.Utilities.DTO.Reflection;

using Unique.Lib.NPoco;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.View.CustomerCodeEnhancedAccountHistory
{

  /// <summary>
  /// These names are const strings, so they can be used in attribute arguments and switch labels,
  /// where the SchemaName methods cannot be used; each value is copied into its callers at build
  /// time.
  /// </summary>
  public class SchemaDef
  {
    /// <summary>
    /// This is the same string as the TableOrView and TableName attributes on DTOBasic and the
    /// value returned by SchemaName.TableOrViewName().
    /// </summary>
    public const string TableOrViewName = "CustomerCodeEnhancedAccountHistory";

    /// <summary>
    /// This is the key column; DTOBasic.GUID maps it as a non-nullable Guid.
    /// </summary>
    public const string FdGUID = "GUID";

    /// <summary>
    /// Every Fd constant holds the bare column name, never qualified with the view name; SchemaName
    /// gives the qualified form.
    /// </summary>
    public const string FdCustomerCode = "Customer_Code";

    public const string FdCloseDate = "Close_Date";

    public const string FdCustomerName = "Customer_Name";

    public const string FdPrimaryContactNumber = "Primary_Contact_Number";

    public const string FdEmailAddress = "Email_Address";

    public const string FdSite = "Site";

    public const string FdSiteGUID = "SiteGUID";

    public const string FdAccountNumber = "Account_Number";

    public const string FdFiscalYearName = "Fiscal_Year_Name";

    /// <summary>
    /// Billing_Sequence is read into DTOBasic as int?, which makes it the only integer-typed
    /// column.
    /// </summary>
    public const string FdBillingSequence = "Billing_Sequence";

    /// <summary>
    /// Billing_Start_Date and Billing_End_Date are two separate nullable date properties in
    /// DTOBasic; nothing here ties one to the other.
    /// </summary>
    public const string FdBillingStartDate = "Billing_Start_Date";

    public const string FdBillingEndDate = "Billing_End_Date";

    /// <summary>
    /// Fifteen numbered miscellaneous text columns follow, then five numbered date columns; the
    /// number in each constant name matches the trailing digit of its column name.
    /// </summary>
    public const string FdCustomerCodeMiscellaneous1 = "Customer_Code_Miscellaneous_1";

    public const string FdCustomerCodeMiscellaneous2 = "Customer_Code_Miscellaneous_2";

    public const string FdCustomerCodeMiscellaneous3 = "Customer_Code_Miscellaneous_3";

    public const string FdCustomerCodeMiscellaneous4 = "Customer_Code_Miscellaneous_4";

    public const string FdCustomerCodeMiscellaneous5 = "Customer_Code_Miscellaneous_5";

    public const string FdCustomerCodeMiscellaneous6 = "Customer_Code_Miscellaneous_6";

    public const string FdCustomerCodeMiscellaneous7 = "Customer_Code_Miscellaneous_7";

    public const string FdCustomerCodeMiscellaneous8 = "Customer_Code_Miscellaneous_8";

    public const string FdCustomerCodeMiscellaneous9 = "Customer_Code_Miscellaneous_9";

    public const string FdCustomerCodeMiscellaneous10 = "Customer_Code_Miscellaneous_10";

    public const string FdCustomerCodeMiscellaneous11 = "Customer_Code_Miscellaneous_11";

    public const string FdCustomerCodeMiscellaneous12 = "Customer_Code_Miscellaneous_12";

    public const string FdCustomerCodeMiscellaneous13 = "Customer_Code_Miscellaneous_13";

    public const string FdCustomerCodeMiscellaneous14 = "Customer_Code_Miscellaneous_14";

    public const string FdCustomerCodeMiscellaneous15 = "Customer_Code_Miscellaneous_15";

    /// <summary>
    /// The date columns map to DateTime? in DTOBasic, so a row with no date holds null.
    /// </summary>
    public const string FdCustomerCodeDate1 = "Customer_Code_Date_1";

    public const string FdCustomerCodeDate2 = "Customer_Code_Date_2";

    public const string FdCustomerCodeDate3 = "Customer_Code_Date_3";

    public const string FdCustomerCodeDate4 = "Customer_Code_Date_4";

    public const string FdCustomerCodeDate5 = "Customer_Code_Date_5";
  }

  /// <summary>
  /// The names come from instance methods, so a caller needs a SchemaName object; unlike the
  /// SchemaDef constants, each column method can return the name qualified with the view name, for
  /// SQL where a bare column name could be ambiguous.
  /// </summary>
  public class SchemaName
  {
    /// <summary>
    /// Returns the same literal as SchemaDef.TableOrViewName, which is also the prefix that the
    /// column methods put in front.
    /// </summary>
    public string TableOrViewName()
    {
      return "CustomerCodeEnhancedAccountHistory";
    }

    /// <summary>
    /// Starts from the bare column name and prepends the view name and a dot only when
    /// includeTableName is true: FnGUID() gives "GUID", and FnGUID(true) gives
    /// "CustomerCodeEnhancedAccountHistory.GUID".
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      string col = "GUID";
      if (includeTableName)
      {
        // This is plain concatenation with a single dot, with no quoting, brackets or alias, so
        // the prefix only resolves where the query refers to the view by its own name.
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    /// <summary>
    /// Same pattern as FnGUID: FnCustomerCode(true) returns
    /// "CustomerCodeEnhancedAccountHistory.Customer_Code".
    /// </summary>
    public string FnCustomerCode(bool includeTableName = false)
    {
      string col = "Customer_Code";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnCloseDate(bool includeTableName = false)
    {
      string col = "Close_Date";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnCustomerName(bool includeTableName = false)
    {
      string col = "Customer_Name";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnPrimaryContactNumber(bool includeTableName = false)
    {
      string col = "Primary_Contact_Number";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnEmailAddress(bool includeTableName = false)
    {
      string col = "Email_Address";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    /// <summary>
    /// Site and SiteGUID are separate columns: this method returns "Site", which DTOBasic reads as
    /// a string, while FnSiteGUID returns "SiteGUID", which it reads as a nullable Guid.
    /// </summary>
    public string FnSite(bool includeTableName = false)
    {
      string col = "Site";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnSiteGUID(bool includeTableName = false)
    {
      string col = "SiteGUID";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    /// <summary>
    /// FnAccountNumber(true) gives "CustomerCodeEnhancedAccountHistory.Account_Number", which is
    /// SchemaDef.FdAccountNumber with the view name and a dot in front.
    /// </summary>
    public string FnAccountNumber(bool includeTableName = false)
    {
      string col = "Account_Number";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnFiscalYearName(bool includeTableName = false)
    {
      string col = "Fiscal_Year_Name";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    /// <summary>
    /// Each method name here drops the underscores of its column name, so FnBillingSequence()
    /// returns "Billing_Sequence".
    /// </summary>
    public string FnBillingSequence(bool includeTableName = false)
    {
      string col = "Billing_Sequence";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnBillingStartDate(bool includeTableName = false)
    {
      string col = "Billing_Start_Date";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnBillingEndDate(bool includeTableName = false)
    {
      string col = "Billing_End_Date";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    /// <summary>
    /// The fifteen miscellaneous methods differ only in their digit:
    /// FnCustomerCodeMiscellaneous7(true) gives
    /// "CustomerCodeEnhancedAccountHistory.Customer_Code_Miscellaneous_7".
    /// </summary>
    public string FnCustomerCodeMiscellaneous1(bool includeTableName = false)
    {
      string col = "Customer_Code_Miscellaneous_1";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnCustomerCodeMiscellaneous2(bool includeTableName = false)
    {
      string col = "Customer_Code_Miscellaneous_2";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnCustomerCodeMiscellaneous3(bool includeTableName = false)
    {
      string col = "Customer_Code_Miscellaneous_3";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnCustomerCodeMiscellaneous4(bool includeTableName = false)
    {
      string col = "Customer_Code_Miscellaneous_4";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnCustomerCodeMiscellaneous5(bool includeTableName = false)
    {
      string col = "Customer_Code_Miscellaneous_5";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnCustomerCodeMiscellaneous6(bool includeTableName = false)
    {
      string col = "Customer_Code_Miscellaneous_6";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnCustomerCodeMiscellaneous7(bool includeTableName = false)
    {
      string col = "Customer_Code_Miscellaneous_7";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnCustomerCodeMiscellaneous8(bool includeTableName = false)
    {
      string col = "Customer_Code_Miscellaneous_8";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnCustomerCodeMiscellaneous9(bool includeTableName = false)
    {
      string col = "Customer_Code_Miscellaneous_9";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnCustomerCodeMiscellaneous10(bool includeTableName = false)
    {
      string col = "Customer_Code_Miscellaneous_10";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnCustomerCodeMiscellaneous11(bool includeTableName = false)
    {
      string col = "Customer_Code_Miscellaneous_11";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnCustomerCodeMiscellaneous12(bool includeTableName = false)
    {
      string col = "Customer_Code_Miscellaneous_12";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnCustomerCodeMiscellaneous13(bool includeTableName = false)
    {
      string col = "Customer_Code_Miscellaneous_13";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnCustomerCodeMiscellaneous14(bool includeTableName = false)
    {
      string col = "Customer_Code_Miscellaneous_14";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    /// <summary>
    /// This is the last miscellaneous column; the numbering stops at 15 here, just as in SchemaDef
    /// and in the DTOBasic properties.
    /// </summary>
    public string FnCustomerCodeMiscellaneous15(bool includeTableName = false)
    {
      string col = "Customer_Code_Miscellaneous_15";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    /// <summary>
    /// The date columns are numbered 1 to 5; FnCustomerCodeDate3() returns "Customer_Code_Date_3".
    /// </summary>
    public string FnCustomerCodeDate1(bool includeTableName = false)
    {
      string col = "Customer_Code_Date_1";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnCustomerCodeDate2(bool includeTableName = false)
    {
      string col = "Customer_Code_Date_2";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnCustomerCodeDate3(bool includeTableName = false)
    {
      string col = "Customer_Code_Date_3";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    public string FnCustomerCodeDate4(bool includeTableName = false)
    {
      string col = "Customer_Code_Date_4";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }

    /// <summary>
    /// This is the last column method; the full set matches the SchemaDef constants one for one, so
    /// adding a column means adding both.
    /// </summary>
    public string FnCustomerCodeDate5(bool includeTableName = false)
    {
      string col = "Customer_Code_Date_5";
      if (includeTableName)
      {
        col = "CustomerCodeEnhancedAccountHistory." + col;
      }
      return col;
    }
  }


  /// <summary>
  /// DTOBasic is the row object for the view and holds one row's values. TableOrView and TableName
  /// both name the view. Each property has two Column attributes, one from each imported mapping
  /// namespace, and they are written fully qualified because both namespaces supply a Column type
  /// that would otherwise be ambiguous. In NPoco, ExplicitColumns limits mapping to properties that
  /// carry its Column attribute.
  /// </summary>
  [Serializable]
  [TableOrView("CustomerCodeEnhancedAccountHistory")]
  [TableName("CustomerCodeEnhancedAccountHistory")]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {

    #region Selectable Property: GUID

    /// <summary>
    /// GUID is the row key and the only property of a non-nullable type; every other property is a
    /// string or a nullable value and can hold null.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public System.Guid GUID { get; set; }

    #endregion

    #region Selectable Property: CustomerCode

    /// <summary>
    /// Both attributes carry the same column name; if one is changed without the other, the two
    /// mapping paths bind this property to different columns.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Customer_Code")]
    [Unique.Lib.NPoco.Column("Customer_Code")]
    public string CustomerCode { get; set; }

    #endregion

    #region Selectable Property: CloseDate

    /// <summary>
    /// CloseDate is a nullable DateTime, so a row with no close date can hold null.
    /// </summary>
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

    /// <summary>
    /// SiteGUID is a nullable Guid, unlike GUID, so a row can hold no site.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
    [Unique.Lib.NPoco.Column("SiteGUID")]
    public System.Guid? SiteGUID { get; set; }

    #endregion

    #region Selectable Property: AccountNumber

    [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
    [Unique.Lib.NPoco.Column("Account_Number")]
    public string AccountNumber { get; set; }

    #endregion

    #region Selectable Property: FiscalYearName

    /// <summary>
    /// Fiscal_Year_Name is held as text, not as a number or a date.
    /// </summary>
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

    #region Selectable Property: CustomerCodeMiscellaneous1

    /// <summary>
    /// The fifteen text properties are numbered like their columns; each C# name drops the
    /// underscores that its attributes keep.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Customer_Code_Miscellaneous_1")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_1")]
    public string CustomerCodeMiscellaneous1 { get; set; }

    #endregion

    #region Selectable Property: CustomerCodeMiscellaneous2

    [Unique.Utilities.DTO.Reflection.Column("Customer_Code_Miscellaneous_2")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_2")]
    public string CustomerCodeMiscellaneous2 { get; set; }

    #endregion

    #region Selectable Property: CustomerCodeMiscellaneous3

    [Unique.Utilities.DTO.Reflection.Column("Customer_Code_Miscellaneous_3")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_3")]
    public string CustomerCodeMiscellaneous3 { get; set; }

    #endregion

    #region Selectable Property: CustomerCodeMiscellaneous4

    [Unique.Utilities.DTO.Reflection.Column("Customer_Code_Miscellaneous_4")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_4")]
    public string CustomerCodeMiscellaneous4 { get; set; }

    #endregion

    #region Selectable Property: CustomerCodeMiscellaneous5

    [Unique.Utilities.DTO.Reflection.Column("Customer_Code_Miscellaneous_5")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_5")]
    public string CustomerCodeMiscellaneous5 { get; set; }

    #endregion

    #region Selectable Property: CustomerCodeMiscellaneous6

    [Unique.Utilities.DTO.Reflection.Column("Customer_Code_Miscellaneous_6")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_6")]
    public string CustomerCodeMiscellaneous6 { get; set; }

    #endregion

    #region Selectable Property: CustomerCodeMiscellaneous7

    [Unique.Utilities.DTO.Reflection.Column("Customer_Code_Miscellaneous_7")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_7")]
    public string CustomerCodeMiscellaneous7 { get; set; }

    #endregion

    #region Selectable Property: CustomerCodeMiscellaneous8

    [Unique.Utilities.DTO.Reflection.Column("Customer_Code_Miscellaneous_8")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_8")]
    public string CustomerCodeMiscellaneous8 { get; set; }

    #endregion

    #region Selectable Property: CustomerCodeMiscellaneous9

    [Unique.Utilities.DTO.Reflection.Column("Customer_Code_Miscellaneous_9")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_9")]
    public string CustomerCodeMiscellaneous9 { get; set; }

    #endregion

    #region Selectable Property: CustomerCodeMiscellaneous10

    [Unique.Utilities.DTO.Reflection.Column("Customer_Code_Miscellaneous_10")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_10")]
    public string CustomerCodeMiscellaneous10 { get; set; }

    #endregion

    #region Selectable Property: CustomerCodeMiscellaneous11

    [Unique.Utilities.DTO.Reflection.Column("Customer_Code_Miscellaneous_11")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_11")]
    public string CustomerCodeMiscellaneous11 { get; set; }

    #endregion

    #region Selectable Property: CustomerCodeMiscellaneous12

    [Unique.Utilities.DTO.Reflection.Column("Customer_Code_Miscellaneous_12")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_12")]
    public string CustomerCodeMiscellaneous12 { get; set; }

    #endregion

    #region Selectable Property: CustomerCodeMiscellaneous13

    [Unique.Utilities.DTO.Reflection.Column("Customer_Code_Miscellaneous_13")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_13")]
    public string CustomerCodeMiscellaneous13 { get; set; }

    #endregion

    #region Selectable Property: CustomerCodeMiscellaneous14

    [Unique.Utilities.DTO.Reflection.Column("Customer_Code_Miscellaneous_14")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_14")]
    public string CustomerCodeMiscellaneous14 { get; set; }

    #endregion

    #region Selectable Property: CustomerCodeMiscellaneous15

    [Unique.Utilities.DTO.Reflection.Column("Customer_Code_Miscellaneous_15")]
    [Unique.Lib.NPoco.Column("Customer_Code_Miscellaneous_15")]
    public string CustomerCodeMiscellaneous15 { get; set; }

    #endregion

    #region Selectable Property: CustomerCodeDate1

    /// <summary>
    /// The five nullable date properties are numbered like their columns.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Customer_Code_Date_1")]
    [Unique.Lib.NPoco.Column("Customer_Code_Date_1")]
    public DateTime? CustomerCodeDate1 { get; set; }

    #endregion

    #region Selectable Property: CustomerCodeDate2

    [Unique.Utilities.DTO.Reflection.Column("Customer_Code_Date_2")]
    [Unique.Lib.NPoco.Column("Customer_Code_Date_2")]
    public DateTime? CustomerCodeDate2 { get; set; }

    #endregion

    #region Selectable Property: CustomerCodeDate3

    [Unique.Utilities.DTO.Reflection.Column("Customer_Code_Date_3")]
    [Unique.Lib.NPoco.Column("Customer_Code_Date_3")]
    public DateTime? CustomerCodeDate3 { get; set; }

    #endregion

    #region Selectable Property: CustomerCodeDate4

    [Unique.Utilities.DTO.Reflection.Column("Customer_Code_Date_4")]
    [Unique.Lib.NPoco.Column("Customer_Code_Date_4")]
    public DateTime? CustomerCodeDate4 { get; set; }

    #endregion

    #region Selectable Property: CustomerCodeDate5

    [Unique.Utilities.DTO.Reflection.Column("Customer_Code_Date_5")]
    [Unique.Lib.NPoco.Column("Customer_Code_Date_5")]
    public DateTime? CustomerCodeDate5 { get; set; }

    #endregion

    /// <summary>
    /// Makes a shallow copy with MemberwiseClone. Every property is a string, a Guid or a nullable
    /// value type, so the copy shares the same immutable strings and has its own value fields, and
    /// setting a property on the copy leaves the original unchanged. The as cast cannot give null,
    /// because MemberwiseClone returns an object of this instance's own runtime type.
    /// </summary>
    public DTOBasic Copy()
    {
      return this.MemberwiseClone() as DTOBasic;
    }

  }

  /// <summary>
  /// Query adds no members; it only closes CommonQuery over DTOBasic, so all of its query behaviour
  /// comes from that base, working with this view's row type.
  /// </summary>
  public class Query:CommonQuery<DTOBasic>
  {

  }
}
