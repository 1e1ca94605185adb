namespace Unique.DTO.Table.BillingAccountOrgAssoc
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
    
    public const string TableOrViewName = "BillingAccountOrgAssoc";
    /// <summary>
    /// These constants must stay equal to the column attribute strings on DTOBasic and to the
    /// SchemaName methods. A rename has to touch all three places.
    /// </summary>
    public const string FdGUID = "GUID";
    public const string FdBillingAccountGUID = "BillingAccountGUID";
    public const string FdOrganizationGUID = "OrganizationGUID";
  }

  public class SchemaName 
  {
    // Defines a way to get the table or field name when constructing the query.  The methods will include the
    // table name if requested.  Note that this should not be used everywhere, but using the methods makes debugging and
    // maintaing the queries in the DAO a little more straight forward.
    
    public string TableOrViewName()
    {
      return "BillingAccountOrgAssoc";
    }

    public string FnGUID(bool includeTableName = false)
    {
      string strFdName = "GUID";
      if (includeTableName) { strFdName = "BillingAccountOrgAssoc." + strFdName; }
      return strFdName;
    }

    public string FnBillingAccountGUID(bool includeTableName = false)
    {
      string strFdName = "BillingAccountGUID";
      if (includeTableName) { strFdName = "BillingAccountOrgAssoc." + strFdName; }
      return strFdName;
    }

    public string FnOrganizationGUID(bool includeTableName = false)
    {
      string strFdName = "OrganizationGUID";
      // With includeTableName true this returns "BillingAccountOrgAssoc.OrganizationGUID". The
      // prefix is the table name, never an alias.
      if (includeTableName) { strFdName = "BillingAccountOrgAssoc." + strFdName; }
      return strFdName;
    }
  }
      
  /// <summary>
  /// Each row links one billing account to one organization. The primary key is the row's own GUID,
  /// not the pair, so the same account and organization can be linked by more than one row.
  /// </summary>
  [Serializable]
  [TableOrView("BillingAccountOrgAssoc")]
  [TableName("BillingAccountOrgAssoc")]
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
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID")]
    [Unique.Lib.NPoco.Column("OrganizationGUID")]
    public Guid OrganizationGUID {get; set;}

    public DTOBasic Copy()
    {
      // Every property is a Guid, so this shallow copy shares nothing with the original.
      return (DTOBasic)this.MemberwiseClone();
    }
  }
  
  public class Compare
  {
    static public bool IsMatch(DTOBasic first, DTOBasic second)
    {
      // Both arguments must be non-null. The row GUID is part of the match, so two links between
      // the same account and organization under different keys compare as different.
      if (first.GUID != second.GUID)
        return false;
      
      else if (first.BillingAccountGUID != second.BillingAccountGUID)
        return false;
      
      else if (first.OrganizationGUID != second.OrganizationGUID)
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
