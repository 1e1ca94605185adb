/*
 * Maps the CustomerCodeNoticeBody table, which stores an HTML document body under a
 * NoticeTemplateGUID. SchemaDef fixes the names, and SchemaName returns them plain or
 * table-qualified. DTOBasic holds one row for both the reflection attributes and NPoco, and
 * Compare.IsMatch compares the three columns. Query.GetHelper gives a new query helper typed on
 * DTOBasic and SchemaName.
 */
using System; // do not remove!
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Root = Unique.CoreBase.Root;

namespace Unique.DTO.Table.CustomerCodeNoticeBody
{
  #region Class : SchemaDef
  public partial class SchemaDef
  {
    #region Constants

    public const string TableOrViewName = "CustomerCodeNoticeBody";

    public const string FdGUID = "GUID";
    public const string FdNoticeTemplateGUID = "NoticeTemplateGUID";
    public const string FdDocumentBodyHTML = "DocumentBodyHTML";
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
    public String FnNoticeTemplateGUID(Boolean includeTableName = false)
    {
      String name = SchemaDef.FdNoticeTemplateGUID;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }
    /// <summary>
    /// FnDocumentBodyHTML(true) returns "CustomerCodeNoticeBody.DocumentBodyHTML".
    /// </summary>
    public String FnDocumentBodyHTML(Boolean includeTableName = false)
    {
      String name = SchemaDef.FdDocumentBodyHTML;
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
  [Serializable]
  [TableOrView("CustomerCodeNoticeBody")]
  [NPoco.TableName("CustomerCodeNoticeBody")] [NPoco.PrimaryKey("GUID")] [NPoco.ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    #region Properties

    [PrimaryKey]
    [Column("GUID")] [NPoco.Column("GUID")]
    public Guid GUID { get; set; }

    /// <summary>
    /// A non-nullable Guid, so every row carries a template key value, which is Guid.Empty by
    /// default.
    /// </summary>
    [Column("NoticeTemplateGUID")] [NPoco.Column("NoticeTemplateGUID")]
    public Guid NoticeTemplateGUID { get; set; }

    [Column("DocumentBodyHTML")] [NPoco.Column("DocumentBodyHTML")]
    public String DocumentBodyHTML { get; set; }

    /// <summary>
    /// The shallow copy shares the HTML string reference. That string is immutable, so assigning a
    /// new body to the copy leaves the original unchanged.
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
    /// Stops at the first differing column. DocumentBodyHTML is compared as a whole string with
    /// ordinal, case-sensitive equality, so one changed character makes the rows unequal, while two
    /// null bodies match. A null argument throws.
    /// </summary>
    public static Boolean IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      if (first.NoticeTemplateGUID != second.NoticeTemplateGUID) return false;
      if (first.DocumentBodyHTML != second.DocumentBodyHTML) return false;
      return true;
    }
    #endregion
  }

  #region Class : Query
  public partial class Query : Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
  {
    /// <summary>
    /// A new helper is built on every call.
    /// </summary>
    public static Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
  #endregion
}
