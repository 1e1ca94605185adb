// Do not rename namespace since it's linked to type info in the database
namespace Unique.DTO.Table.SwitchHuntGroup
{
// This class was auto-generated
public partial class SchemaName
{
    /// <summary>
    /// Returns "SwitchHuntGroup", the same text as SchemaDef.TableOrViewName kept as a separate
    /// literal.
    /// </summary>
    public string TableOrViewName()
    {
        return "SwitchHuntGroup";
    }

    /// <summary>
    /// Each Fn method here starts from the bare column name and prepends "SwitchHuntGroup." only
    /// when includeTableName is true. FnGUID(true) gives "SwitchHuntGroup.GUID".
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
        string resultName = "GUID";
        if (includeTableName)
        {
            resultName = "SwitchHuntGroup." + resultName;
        }
        return resultName;
    }

    /// <summary>
    /// The column name differs from the property: FnPilotMember() gives "Pilot_Member" and
    /// FnPilotMember(true) gives "SwitchHuntGroup.Pilot_Member".
    /// </summary>
    public string FnPilotMember(bool includeTableName = false)
    {
        string resultName = "Pilot_Member";
        if (includeTableName)
        {
            resultName = "SwitchHuntGroup." + resultName;
        }
        return resultName;
    }

    public string FnSwitchGUID(bool includeTableName = false)
    {
        string resultName = "SwitchGUID";
        if (includeTableName)
        {
            resultName = "SwitchHuntGroup." + resultName;
        }
        return resultName;
    }

    public string FnHuntGroupName(bool includeTableName = false)
    {
        string resultName = "Hunt_Group_Name";
        if (includeTableName)
        {
            resultName = "SwitchHuntGroup." + resultName;
        }
        return resultName;
    }

    public string FnHuntGroupType(bool includeTableName = false)
    {
        string resultName = "Hunt_Group_Type";
        if (includeTableName)
        {
            resultName = "SwitchHuntGroup." + resultName;
        }
        return resultName;
    }

    public string FnDescription(bool includeTableName = false)
    {
        string resultName = "Description";
        if (includeTableName)
        {
            resultName = "SwitchHuntGroup." + resultName;
        }
        return resultName;
    }

    /// <summary>
    /// CXGroup has no underscore in the database, so FnCXGroup() returns it spelled exactly as the
    /// property is.
    /// </summary>
    public string FnCXGroup(bool includeTableName = false)
    {
        string resultName = "CXGroup";
        if (includeTableName)
        {
            resultName = "SwitchHuntGroup." + resultName;
        }
        return resultName;
    }

    /// <summary>
    /// FnRingType(true) gives "SwitchHuntGroup.Ring_Type". The literal has to stay in step with
    /// SchemaDef.FdRingType, which the DTO's attributes use.
    /// </summary>
    public string FnRingType(bool includeTableName = false)
    {
        string resultName = "Ring_Type";
        if (includeTableName)
        {
            resultName = "SwitchHuntGroup." + resultName;
        }
        return resultName;
    }

}
}
