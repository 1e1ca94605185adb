namespace Unique.DTO.Table.BillingAccountFundingMethod
{
  using System;
  using Unique.Lib.NPoco;
  using Unique.Utilities.DTO.Reflection;
  using Unique.CoreBase.DTO;
  using Unique.CoreBase.Root.DAOCore.DAODataCommand;
  using Unique.CoreBase.Root.DAOCore;
  
  public class SchemaDef 
  {
    // Defines names of tables and their fields.  Allows us to use this info in queries without using a
    // constant in the query code.  Allows us to find all queries that do reference the this schema info when
    // we need to make a schema change.  Note that the constant typically will not reference the table alias.    
    
    public const string TableOrViewName = "BillingAccountFundingMethod";
    public const string FdGUID = "GUID";
    /// <summary>
    /// The property drops the underscores of Payment_or_Funding_Method, but every string form must
    /// keep the exact column name.
    /// </summary>
    public const string FdPaymentorFundingMethod = "Payment_or_Funding_Method";
  }

  public class SchemaName 
  {
    // Defines a way to get the table or field name when constructing the query.  The methods will include the
    // table name if requested.  Note that this should not be used everywhere, but using the methods makes debugging and
    // maintaing the queries in the DAO a little more straight forward.
    
    public string TableOrViewName()
    {
      return "BillingAccountFundingMethod";
    }

    public string FnGUID(bool includeTableName = false)
    {
      string strFdName = "GUID";
      if (includeTableName) { strFdName = "BillingAccountFundingMethod." + strFdName; }
      return strFdName;
    }

    public string FnPaymentorFundingMethod(bool includeTableName = false)
    {
      string strFdName = "Payment_or_Funding_Method";
      // With includeTableName true this returns
      // "BillingAccountFundingMethod.Payment_or_Funding_Method".
      if (includeTableName) { strFdName = "BillingAccountFundingMethod." + strFdName; }
      return strFdName;
    }
  }
      
  [Serializable]
  [TableOrView("BillingAccountFundingMethod")]
  [TableName("BillingAccountFundingMethod")]
  [Unique.Lib.NPoco.PrimaryKey("GUID")]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public Guid GUID {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Payment_or_Funding_Method")]
    [Unique.Lib.NPoco.Column("Payment_or_Funding_Method")]
    public string PaymentorFundingMethod {get; set;}

    public DTOBasic Copy()
    {
      // The copy holds a Guid and a string, so it never shares changeable state with the original.
      return (DTOBasic)this.MemberwiseClone();
    }
  }
  
  public class Compare
  {
    static public bool IsMatch(DTOBasic first, DTOBasic second)
    {
      // Both arguments must be non-null. The method text compares ordinally and case-sensitively,
      // so a value differing only in letter case does not match, and null differs from "".
      if (first.GUID != second.GUID)
        return false;
      
      else if (first.PaymentorFundingMethod != second.PaymentorFundingMethod)
        return false;
      
      else
        return true;
    }
  }
  
  public class Query : CommonTableQuery<DTOBasic>
  {
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
}
