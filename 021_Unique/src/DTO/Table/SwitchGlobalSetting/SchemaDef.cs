/*
 * Column and table names of SwitchGlobalSetting as constants. The DTO's mapping attributes read
 * them, so a change here reaches the mapping too.
 */
namespace Unique.DTO.Table.SwitchGlobalSetting
{
// This class was auto-generated
public partial class SchemaDef
{
    public const string TableOrViewName = "SwitchGlobalSetting";
    
    public const string FdSettingGUID = "SettingGUID";
    public const string FdSettingType = "Setting_Type";
    public const string FdSwitchGUID = "SwitchGUID";
    public const string FdInitialValue = "Initial_Value";
}
}
