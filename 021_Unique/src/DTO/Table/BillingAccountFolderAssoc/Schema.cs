namespace Unique.DTO.Table.BillingAccountFolderAssoc
{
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
    
    public const string TableOrViewName = "BillingAccountFolderAssoc";
    public const string FdGUID = "GUID";
    public const string FdBillingAccountGUID = "BillingAccountGUID";
    /// <summary>
    /// Unlike the other account links, the folder is held by its name rather than by a GUID. This
    /// constant must match the column string used wherever the table is mapped.
    /// </summary>
    public const string FdFolderName = "Folder_Name";
  }

  public class SchemaName 
  {
    // Defines a way to get the table or field name when constructing the query.  The methods will include the
    // table name if requested.  Note that this should not be used everywhere, but using the methods makes debugging and
    // maintaing the queries in the DAO a little more straight forward.
    
    public string TableOrViewName()
    {
      return "BillingAccountFolderAssoc";
    }

    public string FnGUID(bool includeTableName = false)
    {
      string strFdName = "GUID";
      if (includeTableName) { strFdName = "BillingAccountFolderAssoc." + strFdName; }
      return strFdName;
    }

    public string FnBillingAccountGUID(bool includeTableName = false)
    {
      string strFdName = "BillingAccountGUID";
      if (includeTableName) { strFdName = "BillingAccountFolderAssoc." + strFdName; }
      return strFdName;
    }

    public string FnFolderName(bool includeTableName = false)
    {
      string strFdName = "Folder_Name";
      // With includeTableName true this returns "BillingAccountFolderAssoc.Folder_Name". The
      // prefix is the table name, never an alias, and no quoting is added.
      if (includeTableName) { strFdName = "BillingAccountFolderAssoc." + strFdName; }
      return strFdName;
    }
  }
}
