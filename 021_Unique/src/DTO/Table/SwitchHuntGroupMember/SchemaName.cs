// Do not rename namespace since it's linked to type info in the database
namespace Unique.DTO.Table.SwitchHuntGroupMember
{
// This class was auto-generated
public partial class SchemaName
{
    /// <summary>
    /// Returns the table name, duplicating SchemaDef.TableOrViewName as a separate literal.
    /// </summary>
    public string TableOrViewName()
    {
        return "SwitchHuntGroupMember";
    }

    /// <summary>
    /// Prefixes "SwitchHuntGroupMember." only when includeTableName is true, so FnGUID(true) gives
    /// "SwitchHuntGroupMember.GUID".
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
        string resultName = "GUID";
        if (includeTableName)
        {
            resultName = "SwitchHuntGroupMember." + resultName;
        }
        return resultName;
    }

    public string FnDirectoryHuntGroupGUID(bool includeTableName = false)
    {
        string resultName = "DirectoryHuntGroupGUID";
        if (includeTableName)
        {
            resultName = "SwitchHuntGroupMember." + resultName;
        }
        return resultName;
    }

    /// <summary>
    /// FnMember() gives "Member". Every column here matches its property, so the bare result is
    /// also the property name.
    /// </summary>
    public string FnMember(bool includeTableName = false)
    {
        string resultName = "Member";
        if (includeTableName)
        {
            resultName = "SwitchHuntGroupMember." + resultName;
        }
        return resultName;
    }

    /// <summary>
    /// FnPosition(true) gives "SwitchHuntGroupMember.Position", built fresh on each call.
    /// </summary>
    public string FnPosition(bool includeTableName = false)
    {
        string resultName = "Position";
        if (includeTableName)
        {
            resultName = "SwitchHuntGroupMember." + resultName;
        }
        return resultName;
    }

}
}
