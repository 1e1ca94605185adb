namespace Unique.DTO.Table.BillingAccountSubscriberAssoc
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
    
    public const string TableOrViewName = "BillingAccountSubscriberAssoc";
    /// <summary>
    /// These constants must stay equal to the column attribute strings on DTOBasic and to the
    /// SchemaName methods. Nothing checks this at compile time.
    /// </summary>
    public const string FdGUID = "GUID";
    public const string FdBillingAccountGUID = "BillingAccountGUID";
    public const string FdSubscriberGUID = "SubscriberGUID";
  }

  public class SchemaName 
  {
    // Defines a way to get the table or field name when constructing the query.  The methods will include the
    // table name if requested.  Note that this should not be used everywhere, but using the methods makes debugging and
    // maintaing the queries in the DAO a little more straight forward.
    
    public string TableOrViewName()
    {
      return "BillingAccountSubscriberAssoc";
    }

    public string FnGUID(bool includeTableName = false)
    {
      string strFdName = "GUID";
      if (includeTableName) { strFdName = "BillingAccountSubscriberAssoc." + strFdName; }
      return strFdName;
    }

    public string FnBillingAccountGUID(bool includeTableName = false)
    {
      string strFdName = "BillingAccountGUID";
      if (includeTableName) { strFdName = "BillingAccountSubscriberAssoc." + strFdName; }
      return strFdName;
    }

    public string FnSubscriberGUID(bool includeTableName = false)
    {
      string strFdName = "SubscriberGUID";
      // With includeTableName true this returns "BillingAccountSubscriberAssoc.SubscriberGUID",
      // using the table name, never an alias.
      if (includeTableName) { strFdName = "BillingAccountSubscriberAssoc." + strFdName; }
      return strFdName;
    }
  }
      
  /// <summary>
  /// Each row links one billing account to one subscriber. The key is the row's own GUID, not the
  /// pair, so nothing in this class stops two rows from holding the same BillingAccountGUID and
  /// SubscriberGUID.
  /// </summary>
  [Serializable]
  [TableOrView("BillingAccountSubscriberAssoc")]
  [TableName("BillingAccountSubscriberAssoc")]
  [Unique.Lib.NPoco.PrimaryKey("GUID")]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public Guid GUID {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAccountGUID")]
    [Unique.Lib.NPoco.Column("BillingAccountGUID")]
    public Guid BillingAccountGUID {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("SubscriberGUID")]
    [Unique.Lib.NPoco.Column("SubscriberGUID")]
    public Guid SubscriberGUID {get; set;}

    /// <summary>
    /// Every property is a Guid, so the copy is fully independent of the original.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }
  }
  
  public class Compare
  {
    /// <summary>
    /// Both arguments must be non-null. Two rows that link the same account and subscriber under
    /// different GUIDs do not match, because the row key is compared first.
    /// </summary>
    static public bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID)
        return false;
      
      else if (first.BillingAccountGUID != second.BillingAccountGUID)
        return false;
      
      else if (first.SubscriberGUID != second.SubscriberGUID)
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
