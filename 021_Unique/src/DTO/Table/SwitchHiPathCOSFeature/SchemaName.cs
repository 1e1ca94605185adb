// Do not rename namespace since it's linked to type info in the database
namespace Unique.DTO.Table.SwitchHiPathCOSFeature
{
// This class was auto-generated
public partial class SchemaName
{
    /// <summary>
    /// Gives the same text as SchemaDef.TableOrViewName, held as a separate literal, so the two
    /// only agree if both are edited together.
    /// </summary>
    public string TableOrViewName()
    {
        return "Switch HiPath COS Feature";
    }

    /// <summary>
    /// When includeTableName is true, the table name is prepended with a dot and no quoting.
    /// FnGUID(true) therefore gives "Switch HiPath COS Feature.GUID", spaces included.
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
        string resultName = "GUID";
        if (includeTableName)
        {
            resultName = "Switch HiPath COS Feature." + resultName;
        }
        return resultName;
    }

    /// <summary>
    /// FnCOSFeatureName() gives "COS_Feature_Name"; the database names use underscores where the
    /// property names have none.
    /// </summary>
    public string FnCOSFeatureName(bool includeTableName = false)
    {
        string resultName = "COS_Feature_Name";
        if (includeTableName)
        {
            resultName = "Switch HiPath COS Feature." + resultName;
        }
        return resultName;
    }

    /// <summary>
    /// For example, FnAddFeatureCode(true) returns "Switch HiPath COS Feature.Add_Feature_Code". The
    /// unqualified form is the bare database column name.
    /// </summary>
    public string FnAddFeatureCode(bool includeTableName = false)
    {
        string resultName = "Add_Feature_Code";
        if (includeTableName)
        {
            resultName = "Switch HiPath COS Feature." + resultName;
        }
        return resultName;
    }

    /// <summary>
    /// Built the same way as FnAddFeatureCode: FnDeleteFeatureCode(true) gives "Switch HiPath COS
    /// Feature.Delete_Feature_Code".
    /// </summary>
    public string FnDeleteFeatureCode(bool includeTableName = false)
    {
        string resultName = "Delete_Feature_Code";
        if (includeTableName)
        {
            resultName = "Switch HiPath COS Feature." + resultName;
        }
        return resultName;
    }

    public string FnVoice(bool includeTableName = false)
    {
        string resultName = "Voice";
        if (includeTableName)
        {
            resultName = "Switch HiPath COS Feature." + resultName;
        }
        return resultName;
    }

    public string FnFax(bool includeTableName = false)
    {
        string resultName = "Fax";
        if (includeTableName)
        {
            resultName = "Switch HiPath COS Feature." + resultName;
        }
        return resultName;
    }

    /// <summary>
    /// The three flag columns share their spelling with the properties, so FnData() is simply
    /// "Data", and the qualified form is "Switch HiPath COS Feature.Data".
    /// </summary>
    public string FnData(bool includeTableName = false)
    {
        string resultName = "Data";
        if (includeTableName)
        {
            resultName = "Switch HiPath COS Feature." + resultName;
        }
        return resultName;
    }

}
}
