using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.View.CallRecordArchiveList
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
    public const string TableOrViewName = "CallRecordArchiveList";
    /// <summary>
    /// There is one constant for each of the 30 DTOBasic properties. Adding a column needs a
    /// constant, an Fn method and a property with both attributes.
    /// </summary>
    public const string FdGUID = "GUID";
    public const string FdBACGUID = "BACGUID";
    public const string FdAccountNumber = "Account_Number";
    public const string FdSubscriber = "Subscriber";
    public const string FdSubscriberGUID = "SubscriberGUID";
    public const string FdOrgGUID = "OrgGUID";
    public const string FdOrganization = "Organization";
    public const string FdSiteGUID = "SiteGUID";
    public const string FdSite = "Site";
    public const string FdSiteCode = "Site_Code";
    public const string FdSwitchGUID = "SwitchGUID";
    /// <summary>
    /// This view has Number where CallRecordList has Extension and Commercial_Number. Any code that
    /// copies rows between the two types by name must map this column by hand.
    /// </summary>
    public const string FdNumber = "Number";
    public const string FdCallType = "Call_Type";
    public const string FdAuthCode = "Auth_Code";
    public const string FdCountry = "Country";
    public const string FdState = "State";
    public const string FdCity = "City";
    public const string FdCalledNumber = "Called_Number";
    public const string FdSwitch = "Switch";
    public const string FdTrunk = "Trunk";
    /// <summary>
    /// Cost here maps to a non-nullable decimal, unlike the decimal? Cost in CallRecordList.
    /// </summary>
    public const string FdCost = "Cost";
    public const string FdForeignCurrency = "Foreign_Currency";
    public const string FdDuration = "Duration";
    public const string FdCallDuration = "Call_Duration";
    public const string FdMinutes = "Minutes";
    public const string FdBilled = "Billed";
    public const string FdDateCalled = "Date_Called";
    public const string FdBillToDate = "Bill_To_Date";
    public const string FdCallDate = "Call_Date";
    public const string FdCallTime = "Call_Time";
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
      // This must stay equal to SchemaDef.TableOrViewName. Both strings are written out
      // separately.
      return "CallRecordArchiveList";
    }
    /// <summary>
    /// Return the column name of GUID 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnGUID(bool includeTableName = false)
    {
      string strColName = "GUID";
      // For example, FnGUID(true) gives "CallRecordArchiveList.GUID". GUID is also a column of
      // other views, so pass true in any join.
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of BACGUID 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnBACGUID(bool includeTableName = false)
    {
      string strColName = "BACGUID";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of AccountNumber 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnAccountNumber(bool includeTableName = false)
    {
      string strColName = "Account_Number";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of Subscriber 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnSubscriber(bool includeTableName = false)
    {
      string strColName = "Subscriber";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of SubscriberGUID 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnSubscriberGUID(bool includeTableName = false)
    {
      string strColName = "SubscriberGUID";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of OrgGUID 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnOrgGUID(bool includeTableName = false)
    {
      string strColName = "OrgGUID";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of Organization 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnOrganization(bool includeTableName = false)
    {
      string strColName = "Organization";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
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
      // SiteGUID, SwitchGUID and BACGUID also exist in CallRecordList and
      // CallRecordBilledByAccount. In a join, the table prefix is what keeps them apart.
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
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
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of SiteCode 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnSiteCode(bool includeTableName = false)
    {
      string strColName = "Site_Code";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of SwitchGUID 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnSwitchGUID(bool includeTableName = false)
    {
      string strColName = "SwitchGUID";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of Number 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnNumber(bool includeTableName = false)
    {
      string strColName = "Number";
      // With includeTableName false this returns just "Number". Callers building SQL get the name
      // back unquoted.
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of CallType 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnCallType(bool includeTableName = false)
    {
      string strColName = "Call_Type";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of AuthCode 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnAuthCode(bool includeTableName = false)
    {
      string strColName = "Auth_Code";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of Country 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnCountry(bool includeTableName = false)
    {
      string strColName = "Country";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of State 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnState(bool includeTableName = false)
    {
      string strColName = "State";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of City 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnCity(bool includeTableName = false)
    {
      string strColName = "City";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of CalledNumber 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnCalledNumber(bool includeTableName = false)
    {
      string strColName = "Called_Number";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of Switch 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnSwitch(bool includeTableName = false)
    {
      string strColName = "Switch";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of Trunk 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnTrunk(bool includeTableName = false)
    {
      string strColName = "Trunk";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of Cost 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnCost(bool includeTableName = false)
    {
      string strColName = "Cost";
      // Cost in this view is not nullable on the DTO. Filters built on it should not rely on
      // matching NULL values.
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of ForeignCurrency 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnForeignCurrency(bool includeTableName = false)
    {
      string strColName = "Foreign_Currency";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of Duration 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnDuration(bool includeTableName = false)
    {
      string strColName = "Duration";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of CallDuration 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnCallDuration(bool includeTableName = false)
    {
      string strColName = "Call_Duration";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of Minutes 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnMinutes(bool includeTableName = false)
    {
      string strColName = "Minutes";
      // Minutes is mapped as text, so a numeric sort or sum needs a conversion in the query.
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of Billed 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnBilled(bool includeTableName = false)
    {
      string strColName = "Billed";
      // Billed is a Guid? on the DTO, not a flag. Conditions on it test for a value or for null,
      // not for true or false.
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of DateCalled 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnDateCalled(bool includeTableName = false)
    {
      string strColName = "Date_Called";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of BillToDate 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnBillToDate(bool includeTableName = false)
    {
      string strColName = "Bill_To_Date";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of CallDate 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnCallDate(bool includeTableName = false)
    {
      string strColName = "Call_Date";
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    /// <summary>
    /// Return the column name of CallTime 
    /// </summary>
    /// <param name="includeTableName">flag to include the table name</param>
    /// <returns>String of column name</returns>
    public string FnCallTime(bool includeTableName = false)
    {
      string strColName = "Call_Time";
      // Call_Date and Call_Time are listed last, in the same order as in SchemaDef and DTOBasic.
      if (includeTableName) strColName = "CallRecordArchiveList." + strColName;
      return strColName;
    }
    #endregion
  }
  /// <summary>
  /// DTOBasic for CallRecordArchiveList
  /// </summary>
  [TableOrView("CallRecordArchiveList")]
  [TableName("CallRecordArchiveList")]
  [ExplicitColumns]
  [Serializable()]
  public partial class DTOBasic : IDTOBase, GUIDField
  {
    /// <summary>
    /// Compared with CallRecordList, this type has no Org_Code, Mission_Funded_Cost, VendorMedia
    /// columns, Year_Month, IsBilled, Type_of_Service, BilledHistoryGUID, Organization_Path or
    /// Is_Priced. Queries that use those columns cannot target this view.
    /// </summary>
    [Unique.Lib.NPoco.Column("GUID")]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    public System.Guid GUID { get; set; } //GUID

    [Unique.Lib.NPoco.Column("BACGUID")]
    [Unique.Utilities.DTO.Reflection.Column("BACGUID")]
    public System.Guid? BACGUID { get; set; } //BACGUID

    [Unique.Lib.NPoco.Column("Account_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
    public string AccountNumber { get; set; } //Account_Number

    [Unique.Lib.NPoco.Column("Subscriber")]
    [Unique.Utilities.DTO.Reflection.Column("Subscriber")]
    public string Subscriber { get; set; } //Subscriber

    [Unique.Lib.NPoco.Column("SubscriberGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
    public System.Guid? SubscriberGUID { get; set; } //SubscriberGUID

    [Unique.Lib.NPoco.Column("OrgGUID")]
    [Unique.Utilities.DTO.Reflection.Column("OrgGUID")]
    public System.Guid? OrgGUID { get; set; } //OrgGUID

    [Unique.Lib.NPoco.Column("Organization")]
    [Unique.Utilities.DTO.Reflection.Column("Organization")]
    public string Organization { get; set; } //Organization

    [Unique.Lib.NPoco.Column("SiteGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
    public System.Guid? SiteGUID { get; set; } //SiteGUID

    [Unique.Lib.NPoco.Column("Site")]
    [Unique.Utilities.DTO.Reflection.Column("Site")]
    public string Site { get; set; } //Site

    [Unique.Lib.NPoco.Column("Site_Code")]
    [Unique.Utilities.DTO.Reflection.Column("Site_Code")]
    public string SiteCode { get; set; } //Site_Code

    [Unique.Lib.NPoco.Column("SwitchGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
    public System.Guid? SwitchGUID { get; set; } //SwitchGUID

    /// <summary>
    /// This property is named Number; there is no Extension property here.
    /// </summary>
    [Unique.Lib.NPoco.Column("Number")]
    [Unique.Utilities.DTO.Reflection.Column("Number")]
    public string Number { get; set; } //Number

    [Unique.Lib.NPoco.Column("Call_Type")]
    [Unique.Utilities.DTO.Reflection.Column("Call_Type")]
    public string CallType { get; set; } //Call_Type

    [Unique.Lib.NPoco.Column("Auth_Code")]
    [Unique.Utilities.DTO.Reflection.Column("Auth_Code")]
    public string AuthCode { get; set; } //Auth_Code

    [Unique.Lib.NPoco.Column("Country")]
    [Unique.Utilities.DTO.Reflection.Column("Country")]
    public string Country { get; set; } //Country

    [Unique.Lib.NPoco.Column("State")]
    [Unique.Utilities.DTO.Reflection.Column("State")]
    public string State { get; set; } //State

    [Unique.Lib.NPoco.Column("City")]
    [Unique.Utilities.DTO.Reflection.Column("City")]
    public string City { get; set; } //City

    [Unique.Lib.NPoco.Column("Called_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Called_Number")]
    public string CalledNumber { get; set; } //Called_Number

    [Unique.Lib.NPoco.Column("Switch")]
    [Unique.Utilities.DTO.Reflection.Column("Switch")]
    public string Switch { get; set; } //Switch

    [Unique.Lib.NPoco.Column("Trunk")]
    [Unique.Utilities.DTO.Reflection.Column("Trunk")]
    public string Trunk { get; set; } //Trunk

    /// <summary>
    /// Cost is a non-nullable decimal, so an unset object reads 0m, and a NULL in the column cannot
    /// be held.
    /// </summary>
    [Unique.Lib.NPoco.Column("Cost")]
    [Unique.Utilities.DTO.Reflection.Column("Cost")]
    public decimal Cost { get; set; } //Cost

    [Unique.Lib.NPoco.Column("Foreign_Currency")]
    [Unique.Utilities.DTO.Reflection.Column("Foreign_Currency")]
    public decimal? ForeignCurrency { get; set; } //Foreign_Currency

    /// <summary>
    /// Duration is a plain double, as in CallRecordList, while Call_Duration is an int?. The two
    /// are mapped separately.
    /// </summary>
    [Unique.Lib.NPoco.Column("Duration")]
    [Unique.Utilities.DTO.Reflection.Column("Duration")]
    public double Duration { get; set; } //Duration

    [Unique.Lib.NPoco.Column("Call_Duration")]
    [Unique.Utilities.DTO.Reflection.Column("Call_Duration")]
    public int? CallDuration { get; set; } //Call_Duration

    [Unique.Lib.NPoco.Column("Minutes")]
    [Unique.Utilities.DTO.Reflection.Column("Minutes")]
    public string Minutes { get; set; } //Minutes

    /// <summary>
    /// This holds a Guid, not a flag; null is the only state without a value.
    /// </summary>
    [Unique.Lib.NPoco.Column("Billed")]
    [Unique.Utilities.DTO.Reflection.Column("Billed")]
    public System.Guid? Billed { get; set; } //Billed

    [Unique.Lib.NPoco.Column("Date_Called")]
    [Unique.Utilities.DTO.Reflection.Column("Date_Called")]
    public System.DateTime? DateCalled { get; set; } //Date_Called

    [Unique.Lib.NPoco.Column("Bill_To_Date")]
    [Unique.Utilities.DTO.Reflection.Column("Bill_To_Date")]
    public System.DateTime? BillToDate { get; set; } //Bill_To_Date

    [Unique.Lib.NPoco.Column("Call_Date")]
    [Unique.Utilities.DTO.Reflection.Column("Call_Date")]
    public System.DateTime? CallDate { get; set; } //Call_Date

    [Unique.Lib.NPoco.Column("Call_Time")]
    [Unique.Utilities.DTO.Reflection.Column("Call_Time")]
    public System.DateTime? CallTime { get; set; } //Call_Time

    public DTOBasic Copy()
    {
      // The shallow copy is independent because every property is a string or a value type.
      return (DTOBasic)this.MemberwiseClone();
    }
  }

  /// <summary>
  /// Condition class for query on CallRecordArchiveList
  /// </summary>
  public partial class Query : CommonQuery<DTOBasic> { }
}
