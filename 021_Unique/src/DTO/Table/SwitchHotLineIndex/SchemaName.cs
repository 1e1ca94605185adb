// Do not rename namespace since it's linked to type info in the database
namespace Unique.DTO.Table.SwitchHotLineIndex
{
// This class was auto-generated
public partial class SchemaName
{
    /// <summary>
    /// Returns the same text as SchemaDef.TableOrViewName, written as its own literal.
    /// </summary>
    public string TableOrViewName()
    {
        return "SwitchHotLineIndex";
    }

    /// <summary>
    /// Prefixes "SwitchHotLineIndex." only when includeTableName is true; the default false returns
    /// the bare "GUID".
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
        string resultName = "GUID";
        if (includeTableName)
        {
            resultName = "SwitchHotLineIndex." + resultName;
        }
        return resultName;
    }

    public string FnSwitchGUID(bool includeTableName = false)
    {
        string resultName = "SwitchGUID";
        if (includeTableName)
        {
            resultName = "SwitchHotLineIndex." + resultName;
        }
        return resultName;
    }

    /// <summary>
    /// FnHotLineIndex(true) gives "SwitchHotLineIndex.HotLineIndex". Each call builds a new string
    /// from the same two literals.
    /// </summary>
    public string FnHotLineIndex(bool includeTableName = false)
    {
        string resultName = "HotLineIndex";
        if (includeTableName)
        {
            resultName = "SwitchHotLineIndex." + resultName;
        }
        return resultName;
    }

    public string FnDestinationNumber(bool includeTableName = false)
    {
        string resultName = "DestinationNumber";
        if (includeTableName)
        {
            resultName = "SwitchHotLineIndex." + resultName;
        }
        return resultName;
    }

}
}
