namespace Unique.DTO.Table.BillingAccountFundingType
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
    
    public const string TableOrViewName = "BillingAccountFundingType";
    public const string FdGUID = "GUID";
    /// <summary>
    /// The property drops the underscores of Payment_or_Funding_Type, but every string form must
    /// keep the exact column name.
    /// </summary>
    public const string FdPaymentorFundingType = "Payment_or_Funding_Type";
  }

  public class SchemaName 
  {
    // Defines a way to get the table or field name when constructing the query.  The methods will include the
    // table name if requested.  Note that this should not be used everywhere, but using the methods makes debugging and
    // maintaing the queries in the DAO a little more straight forward.
    
    public string TableOrViewName()
    {
      return "BillingAccountFundingType";
    }

    public string FnGUID(bool includeTableName = false)
    {
      string strFdName = "GUID";
      if (includeTableName) { strFdName = "BillingAccountFundingType." + strFdName; }
      return strFdName;
    }

    public string FnPaymentorFundingType(bool includeTableName = false)
    {
      string strFdName = "Payment_or_Funding_Type";
      // With includeTableName true this returns
      // "BillingAccountFundingType.Payment_or_Funding_Type".
      if (includeTableName) { strFdName = "BillingAccountFundingType." + strFdName; }
      return strFdName;
    }
  }
      
  [Serializable]
  [TableOrView("BillingAccountFundingType")]
  [TableName("BillingAccountFundingType")]
  [Unique.Lib.NPoco.PrimaryKey("GUID")]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public Guid GUID {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Payment_or_Funding_Type")]
    [Unique.Lib.NPoco.Column("Payment_or_Funding_Type")]
    public string PaymentorFundingType {get; set;}

    /// <summary>
    /// The copy holds a Guid and a string, so it never shares changeable state with the original.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }
  }
  
  public class Compare
  {
    static public bool IsMatch(DTOBasic first, DTOBasic second)
    {
      // Both arguments must be non-null. The type text compares ordinally and case-sensitively, so
      // a value differing only in letter case does not match, and null differs from "".
      if (first.GUID != second.GUID)
        return false;
      
      else if (first.PaymentorFundingType != second.PaymentorFundingType)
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
