// Do not rename namespace since it's linked to type info in the database
namespace Unique.DTO.Table.SwitchHiPathCOSFeatureAssociation
{
// This class was auto-generated
public partial class SchemaName
{
    /// <summary>
    /// Duplicates SchemaDef.TableOrViewName as a literal, so renaming the table means editing both.
    /// </summary>
    public string TableOrViewName()
    {
        return "SwitchHiPathCOSFeatureAssociation";
    }

    /// <summary>
    /// Returns "GUID", or "SwitchHiPathCOSFeatureAssociation.GUID" when includeTableName is true.
    /// The qualified form keeps it distinct from another table's GUID column in the same query.
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
        string resultName = "GUID";
        if (includeTableName)
        {
            resultName = "SwitchHiPathCOSFeatureAssociation." + resultName;
        }
        return resultName;
    }

    /// <summary>
    /// Same pattern: FnCOSGUID(true) gives "SwitchHiPathCOSFeatureAssociation.COSGUID".
    /// </summary>
    public string FnCOSGUID(bool includeTableName = false)
    {
        string resultName = "COSGUID";
        if (includeTableName)
        {
            resultName = "SwitchHiPathCOSFeatureAssociation." + resultName;
        }
        return resultName;
    }

    public string FnCOSFeatureGUID(bool includeTableName = false)
    {
        string resultName = "COSFeatureGUID";
        if (includeTableName)
        {
            resultName = "SwitchHiPathCOSFeatureAssociation." + resultName;
        }
        return resultName;
    }

}
}
