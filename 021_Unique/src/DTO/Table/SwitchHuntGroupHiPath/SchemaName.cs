// Do not rename namespace since it's linked to type info in the database
namespace Unique.DTO.Table.SwitchHuntGroupHiPath
{
// This class was auto-generated
public partial class SchemaName
{
    /// <summary>
    /// Same text as SchemaDef.TableOrViewName, held as its own literal.
    /// </summary>
    public string TableOrViewName()
    {
        return "SwitchHuntGroupHiPath";
    }

    /// <summary>
    /// FnGUID(true) gives "SwitchHuntGroupHiPath.GUID"; with the default false, only "GUID" comes
    /// back.
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
        string resultName = "GUID";
        if (includeTableName)
        {
            resultName = "SwitchHuntGroupHiPath." + resultName;
        }
        return resultName;
    }

    public string FnSwitchGUID(bool includeTableName = false)
    {
        string resultName = "SwitchGUID";
        if (includeTableName)
        {
            resultName = "SwitchHuntGroupHiPath." + resultName;
        }
        return resultName;
    }

    /// <summary>
    /// FnHuntGroupName() gives "Hunt_Group_Name"; qualified, it becomes
    /// "SwitchHuntGroupHiPath.Hunt_Group_Name".
    /// </summary>
    public string FnHuntGroupName(bool includeTableName = false)
    {
        string resultName = "Hunt_Group_Name";
        if (includeTableName)
        {
            resultName = "SwitchHuntGroupHiPath." + resultName;
        }
        return resultName;
    }

}
}
