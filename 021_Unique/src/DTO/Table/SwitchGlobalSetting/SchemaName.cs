// Do not rename namespace since it's linked to type info in the database
namespace Unique.DTO.Table.SwitchGlobalSetting
{
// This class was auto-generated
public partial class SchemaName
{
    /// <summary>
    /// Returns the same text as SchemaDef.TableOrViewName but as its own literal, so a rename has
    /// to be made in both places.
    /// </summary>
    public string TableOrViewName()
    {
        return "SwitchGlobalSetting";
    }

    /// <summary>
    /// Returns the bare column name by default. When includeTableName is true it prefixes the table
    /// and a dot: FnSettingGUID(true) gives "SwitchGlobalSetting.SettingGUID".
    /// </summary>
    public string FnSettingGUID(bool includeTableName = false)
    {
        string resultName = "SettingGUID";
        if (includeTableName)
        {
            resultName = "SwitchGlobalSetting." + resultName;
        }
        return resultName;
    }

    public string FnSettingType(bool includeTableName = false)
    {
        // The database name has an underscore that the property SettingType lacks: FnSettingType()
        // gives "Setting_Type".
        string resultName = "Setting_Type";
        if (includeTableName)
        {
            resultName = "SwitchGlobalSetting." + resultName;
        }
        return resultName;
    }

    public string FnSwitchGUID(bool includeTableName = false)
    {
        string resultName = "SwitchGUID";
        if (includeTableName)
        {
            resultName = "SwitchGlobalSetting." + resultName;
        }
        return resultName;
    }

    public string FnInitialValue(bool includeTableName = false)
    {
        string resultName = "Initial_Value";
        if (includeTableName)
        {
            resultName = "SwitchGlobalSetting." + resultName;
        }
        return resultName;
    }

}
}
