/*
 * Maps the ServiceManagerCancellation table, whose single column ServiceManagerGUID is also its
 * primary key. Unlike the sibling row classes, DTOBasic has no GUID property and does not
 * implement GUIDField, so code typed against GUIDField cannot take these rows.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.ServiceManagerCancellation
{
  public class SchemaDef
  {
    public const string TableOrViewName		= "ServiceManagerCancellation";
    public const string FdServiceManagerGUID		= "ServiceManagerGUID";
  }
  public class SchemaName
  {
    public string TableOrViewName()
    {
      return "ServiceManagerCancellation";
    }
    public string FnServiceManagerGUID(bool includeTableName = false)
    {
      string fnServiceManagerGUID = "ServiceManagerGUID";
      if (includeTableName)
      {
        fnServiceManagerGUID = "ServiceManagerCancellation." + fnServiceManagerGUID;
      }
      return fnServiceManagerGUID;
    }
  }
  [Serializable]
  [TableOrView(SchemaDef.TableOrViewName)]
  [NPoco.TableName(SchemaDef.TableOrViewName)]
  [NPoco.PrimaryKey(SchemaDef.FdServiceManagerGUID)]
  [NPoco.ExplicitColumns]
  public class DTOBasic : IDTOBase
  {
    [PrimaryKeyAttribute]
    [ColumnAttribute(SchemaDef.FdServiceManagerGUID)]
    [NPoco.Column(SchemaDef.FdServiceManagerGUID)]
    public Guid ServiceManagerGUID { get; set; }
    /// <summary>
    /// The copy holds a single Guid value, so changes to it leave the original untouched.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }
  }
  public class Compare
  {
    /// <summary>
    /// With one column, a match means equal keys. Both arguments must be non-null.
    /// </summary>
    public static bool IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.ServiceManagerGUID != second.ServiceManagerGUID) return false;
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
