namespace Unique.DTO.Table.BillingCertifiedBills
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
    
    public const string TableOrViewName = "BillingCertifiedBills";
    /// <summary>
    /// Each constant must equal the string in the matching column attribute on DTOBasic and in the
    /// matching SchemaName method. Nothing ties the three together at compile time, so a rename has
    /// to touch all of them.
    /// </summary>
    public const string FdGUID = "GUID";
    public const string FdSubscriberGUID = "SubscriberGUID";
    public const string FdCertifiedDate = "Certified_Date";
    public const string FdCertificationNotes = "Certification_Notes";
  }

  public class SchemaName 
  {
    // Defines a way to get the table or field name when constructing the query.  The methods will include the
    // table name if requested.  Note that this should not be used everywhere, but using the methods makes debugging and
    // maintaing the queries in the DAO a little more straight forward.
    
    public string TableOrViewName()
    {
      return "BillingCertifiedBills";
    }

    public string FnGUID(bool includeTableName = false)
    {
      string strFdName = "GUID";
      if (includeTableName) { strFdName = "BillingCertifiedBills." + strFdName; }
      return strFdName;
    }

    public string FnSubscriberGUID(bool includeTableName = false)
    {
      string strFdName = "SubscriberGUID";
      if (includeTableName) { strFdName = "BillingCertifiedBills." + strFdName; }
      return strFdName;
    }

    public string FnCertifiedDate(bool includeTableName = false)
    {
      string strFdName = "Certified_Date";
      // With includeTableName true this returns "BillingCertifiedBills.Certified_Date". The prefix
      // is always the table name, never an alias, and no quoting is added.
      if (includeTableName) { strFdName = "BillingCertifiedBills." + strFdName; }
      return strFdName;
    }

    public string FnCertificationNotes(bool includeTableName = false)
    {
      string strFdName = "Certification_Notes";
      if (includeTableName) { strFdName = "BillingCertifiedBills." + strFdName; }
      return strFdName;
    }
  }
      
  [Serializable]
  [TableOrView("BillingCertifiedBills")]
  [TableName("BillingCertifiedBills")]
  [Unique.Lib.NPoco.PrimaryKey("GUID")]
  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public Guid GUID {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("SubscriberGUID")]
    [Unique.Lib.NPoco.Column("SubscriberGUID")]
    public Guid SubscriberGUID {get; set;}
    /// <summary>
    /// Non-nullable, unlike the optional dates elsewhere. Every record carries a certified date,
    /// and IsMatch compares it directly without a HasValue test. An instance that never sets it
    /// holds DateTime.MinValue.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Certified_Date")]
    [Unique.Lib.NPoco.Column("Certified_Date")]
    public DateTime CertifiedDate {get; set;}
    [Unique.Utilities.DTO.Reflection.ColumnAttribute("Certification_Notes")]
    [Unique.Lib.NPoco.Column("Certification_Notes")]
    public string CertificationNotes {get; set;}

    /// <summary>
    /// A shallow copy is enough here. Every property is a Guid, a DateTime or a string, so the copy
    /// shares no state that can be changed through it.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }
  }
  
  public class Compare
  {
    /// <summary>
    /// Both arguments must be non-null. GUID is compared along with the data, so equal data under
    /// different keys gives false. CertificationNotes compares ordinally, and null differs from "".
    /// </summary>
    static public bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID)
        return false;
      
      else if (first.SubscriberGUID != second.SubscriberGUID)
        return false;
      
      else if (first.CertifiedDate != second.CertifiedDate)
        return false;
      
      else if (first.CertificationNotes != second.CertificationNotes)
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
