/*
 * Keeps the SwitchHuntGroupView name and its column names as SchemaDef constants. SchemaName
 * returns each column name either bare or prefixed with the view name and a dot. The constants
 * repeat the names used in the DTOBasic attributes, so a renamed column must be changed in both
 * places.
 */
namespace Unique.DTO.View.SwitchHuntGroupView
{
  public class SchemaDef
  {
    public const string TableOrViewName = "SwitchHuntGroupView";
    public const string FdGUID = "GUID";
    public const string FdSwitchGUID = "SwitchGUID";
    public const string FdDirectoryLineGUID = "DirectoryLineGUID";
    public const string FdNumberPlanListingGUID = "NumberPlanListingGUID";
    public const string FdHuntGroupMember = "Hunt_Group_Member";
  }

  public class SchemaName
  {
    public string TableOrViewName()
    {
      return SchemaDef.TableOrViewName;
    }

    public string FnGUID(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdGUID : SchemaDef.FdGUID;
    }

    public string FnSwitchGUID(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdSwitchGUID : SchemaDef.FdSwitchGUID;
    }

    public string FnDirectoryLineGUID(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdDirectoryLineGUID : SchemaDef.FdDirectoryLineGUID;
    }

    /// <summary>
    /// For example, FnNumberPlanListingGUID(true) returns
    /// "SwitchHuntGroupView.NumberPlanListingGUID", and the call with the default argument returns
    /// "NumberPlanListingGUID".
    /// </summary>
    public string FnNumberPlanListingGUID(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdNumberPlanListingGUID : SchemaDef.FdNumberPlanListingGUID;
    }

    public string FnHuntGroupMember(bool includeTableName = false)
    {
      return includeTableName ? TableOrViewName() + "." + SchemaDef.FdHuntGroupMember : SchemaDef.FdHuntGroupMember;
    }
  }
}
