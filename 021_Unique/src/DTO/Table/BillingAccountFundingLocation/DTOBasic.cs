namespace Unique.DTO.Table.BillingAccountFundingLocation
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
    
    public const string TableOrViewName = "BillingAccountFundingLocation";
    public const string FdGUID = "GUID";
    /// <summary>
    /// The property drops the underscores of Payment_or_Funding_Location, but every string form
    /// must keep the exact column name.
    /// </summary>
    public const string FdPaymentorFundingLocation = "Payment_or_Funding_Location";
  }

  public class SchemaName 
  {
    // Defines a way to get the table or field name when constructing the query.  The methods will include the
    // table name if requested.  Note that this should not be used everywhere, but using the methods makes debugging and
    // maintaing the queries in the DAO a little more straight forward.
    
    public string TableOrViewName()
    {
      return "BillingAccountFundingLocation";
    }

    public string FnGUID(bool includeTableName = false)
    {
      string strFdName = "GUID";
      if (includeTableName) { strFdName = "BillingAccountFundingLocation." + strFdName; }
      return strFdName;
    }

    public string FnPaymentorFundingLocation(bool includeTableName = false)
    {
      string strFdName = "Payment_or_Funding_Location";
      // With includeTableName true this returns
      // "BillingAccountFundingLocation.Payment_or_Funding_Location".
      if (includeTableName) { strFdName = "BillingAccountFundingLocation." + strFdName; }
      return strFdName;
    }
  }
      
  [Serializable]
  [TableOrView("BillingAccountFundingLocation")]
  [TableName("BillingAccountFundingLocation")]
  [Unique.Lib.NPoco.PrimaryKey("GUID")]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public Guid GUID {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Payment_or_Funding_Location")]
    [Unique.Lib.NPoco.Column("Payment_or_Funding_Location")]
    public string PaymentorFundingLocation {get; set;}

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
      // Both arguments must be non-null. The location text compares ordinally and
      // case-sensitively, so a value differing only in letter case does not match, and null
      // differs from "".
      if (first.GUID != second.GUID)
        return false;
      
      else if (first.PaymentorFundingLocation != second.PaymentorFundingLocation)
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
