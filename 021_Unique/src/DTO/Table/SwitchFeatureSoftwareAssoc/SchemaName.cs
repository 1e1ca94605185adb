// Do not rename namespace since it's linked to type info in the database
namespace Unique.DTO.Table.SwitchFeatureSoftwareAssoc
{
// This class was auto-generated
public partial class SchemaName
{
    public string TableOrViewName()
    {
        return "SwitchFeatureSoftwareAssociation";
    }

    /// <summary>
    /// Gives "Software_Load_GUID", or "SwitchFeatureSoftwareAssociation.Software_Load_GUID" when
    /// qualified. This must stay equal to SchemaDef.FdSoftwareLoadGUID.
    /// </summary>
    public string FnSoftwareLoadGUID(bool includeTableName = false)
    {
        string resultName = "Software_Load_GUID";
        if (includeTableName)
        {
            resultName = "SwitchFeatureSoftwareAssociation." + resultName;
        }
        return resultName;
    }

    public string FnCodeGUID(bool includeTableName = false)
    {
        string resultName = "Code_GUID";
        if (includeTableName)
        {
            resultName = "SwitchFeatureSoftwareAssociation." + resultName;
        }
        return resultName;
    }

}
}
