/*
 * Maps the CustomerCodeNoticeMain table, each row naming a notice and its email subject. SchemaDef
 * holds the table and column names, and SchemaName returns them bare or table-qualified. DTOBasic
 * is the row annotated for both the reflection mapper and NPoco, and Compare.IsMatch checks the
 * three columns. Query.GetHelper returns a new query helper typed on DTOBasic and SchemaName.
 */
using System; // do not remove!
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Root = Unique.CoreBase.Root;

namespace Unique.DTO.Table.CustomerCodeNoticeMain
{
  #region Class : SchemaDef
  public partial class SchemaDef
  {
    #region Constants

    public const string TableOrViewName = "CustomerCodeNoticeMain";

    public const string FdGUID = "GUID";
    /// <summary>
    /// The stored names carry underscores (Notice_Name, Email_Subject) that the properties drop, so
    /// queries must use these constants.
    /// </summary>
    public const string FdNoticeName = "Notice_Name";
    public const string FdEmailSubject = "Email_Subject";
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
    public String FnNoticeName(Boolean includeTableName = false)
    {
      String name = SchemaDef.FdNoticeName;
      if (includeTableName)
      {
        name = SchemaDef.TableOrViewName + "." + name;
      }
      return name;
    }
    /// <summary>
    /// FnEmailSubject(true) yields "CustomerCodeNoticeMain.Email_Subject".
    /// </summary>
    public String FnEmailSubject(Boolean includeTableName = false)
    {
      String name = SchemaDef.FdEmailSubject;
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
  /// Both attribute sets must name the same columns, and NPoco.ExplicitColumns makes NPoco skip any
  /// property without NPoco.Column.
  /// </summary>
  [Serializable]
  [TableOrView("CustomerCodeNoticeMain")]
  [NPoco.TableName("CustomerCodeNoticeMain")] [NPoco.PrimaryKey("GUID")] [NPoco.ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    #region Properties

    [PrimaryKey]
    [Column("GUID")] [NPoco.Column("GUID")]
    public Guid GUID { get; set; }

    [Column("Notice_Name")] [NPoco.Column("Notice_Name")]
    public String NoticeName { get; set; }

    [Column("Email_Subject")] [NPoco.Column("Email_Subject")]
    public String EmailSubject { get; set; }

    /// <summary>
    /// Shallow clone. Both strings are immutable, so the copy can be changed independently of the
    /// original.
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
    /// Names and subject compare ordinally and case-sensitively, and null matches null but not an
    /// empty string. Both arguments must be non-null.
    /// </summary>
    public static Boolean IsMatch(DTOBasic first, DTOBasic second)
    {
      if (first.GUID != second.GUID) return false;
      if (first.NoticeName != second.NoticeName) return false;
      if (first.EmailSubject != second.EmailSubject) return false;
      return true;
    }
    #endregion
  }

  #region Class : Query
  public partial class Query : Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
  {
    /// <summary>
    /// Returns a fresh helper on every call.
    /// </summary>
    public static Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
  #endregion
}
