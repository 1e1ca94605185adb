/*
 * Holds the view name and its column names as constants in SchemaDef. SchemaName wraps each
 * constant in a method that returns either the bare column name or the name prefixed with the view
 * name and a dot. Each constant must match the column attribute on the DTOBasic in the same
 * namespace.
 */
namespace Unique.DTO.View.SwitchHuntGroupMemberView
{
  public class SchemaDef
  {
    public const string TableOrViewName = "SwitchHuntGroupMemberView";
    public const string FdGUID = "GUID";
    public const string FdDirectoryHuntGroupGUID = "DirectoryHuntGroupGUID";
    public const string FdDirectoryLineGUID = "DirectoryLineGUID";
    public const string FdPosition = "Position";
    public const string FdHuntGroupMember = "Hunt_Group_Member";
  }

  public class SchemaName
  {
    public string TableOrViewName()
    {
      return SchemaDef.TableOrViewName;
    }

    /// <summary>
    /// With includeTableName true the result is "SwitchHuntGroupMemberView.GUID", otherwise "GUID".
    /// The other methods follow the same pattern.
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdGUID : SchemaDef.FdGUID;
    }

    public string FnDirectoryHuntGroupGUID(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdDirectoryHuntGroupGUID : SchemaDef.FdDirectoryHuntGroupGUID;
    }

    public string FnDirectoryLineGUID(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdDirectoryLineGUID : SchemaDef.FdDirectoryLineGUID;
    }

    public string FnPosition(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdPosition : SchemaDef.FdPosition;
    }

    public string FnHuntGroupMember(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdHuntGroupMember : SchemaDef.FdHuntGroupMember;
    }
  }
}
