/*
 * Maps the CustomerCodeOrganizationAssoc table, each row linking a CustomerCodeGUID to an optional
 * OrganizationGUID. SchemaDef holds the names, and SchemaName returns them bare or
 * table-qualified. DTOBasic is the row annotated for the reflection mapper and NPoco, and
 * Compare.IsMatch compares the three keys. Query.GetHelper builds a new query helper typed on
 * DTOBasic and SchemaName.
 */
using System; // do not remove!
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Root = Unique.CoreBase.Root;

namespace Unique.DTO.Table.CustomerCodeOrganizationAssoc
{
  #region Class : SchemaDef
  public partial class SchemaDef
  {
    #region Constants

    public const string TableOrViewName = "CustomerCodeOrganizationAssoc";

    public const string FdGUID = "GUID";
    public const string FdOrganizationGUID = "OrganizationGUID";
    public const string FdCustomerCodeGUID = "CustomerCodeGUID";
    #endregion
  }
  #endregion

  #region Class : SchemaName
  public partial class SchemaName
  {
    #region Methods

    public String TableOrViewName()
    {
      return SchemaDef.TableOrViewName;
    }
    public String FnGUID(Boolean includeTableName = false)
    {
      String name = SchemaDef.FdGUID;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }
    /// <summary>
    /// FnOrganizationGUID(true) returns "CustomerCodeOrganizationAssoc.OrganizationGUID".
    /// </summary>
    public String FnOrganizationGUID(Boolean includeTableName = false)
    {
      String name = SchemaDef.FdOrganizationGUID;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }
    public String FnCustomerCodeGUID(Boolean includeTableName = false)
    {
      String name = SchemaDef.FdCustomerCodeGUID;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }
    #endregion
  }
  #endregion

  #region Class : BasicDTO
  /// <summary>
  /// The in-house and NPoco attributes must name identical columns, and under ExplicitColumns NPoco
  /// maps only the tagged properties.
  /// </summary>
  [Serializable]
  [TableOrView("CustomerCodeOrganizationAssoc")]
  [NPoco.TableName("CustomerCodeOrganizationAssoc")] [NPoco.PrimaryKey("GUID")] [NPoco.ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    #region Properties

    [PrimaryKey]
    [Column("GUID")] [NPoco.Column("GUID")]
    public Guid GUID { get; set; }

    /// <summary>
    /// This is Guid? while CustomerCodeGUID is Guid. A row may lack an organization, but it always
    /// has a customer code value, which is Guid.Empty by default.
    /// </summary>
    [Column("OrganizationGUID")] [NPoco.Column("OrganizationGUID")]
    public Guid? OrganizationGUID { get; set; }

    [Column("CustomerCodeGUID")] [NPoco.Column("CustomerCodeGUID")]
    public Guid CustomerCodeGUID { get; set; }

    /// <summary>
    /// Every property is a value type, so the shallow clone is fully independent of the original.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }
    #endregion
  }
  #endregion

  public partial class Compare
  {
    #region Methods

    /// <summary>
    /// The Guid? comparison is lifted: two null OrganizationGUIDs match, but null against any Guid,
    /// Guid.Empty included, does not. A null argument throws.
    /// </summary>
    public static Boolean IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      if (first.OrganizationGUID != second.OrganizationGUID) return false;
      if (first.CustomerCodeGUID != second.CustomerCodeGUID) return false;
      return true;
    }
    #endregion
  }

  #region Class : Query
  public partial class Query : Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
  {
    /// <summary>
    /// Each call constructs a new helper; nothing is cached.
    /// </summary>
    public static Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
  #endregion
}
