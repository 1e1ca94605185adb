/*
 * Table name and three column names for SwitchHuntGroupHiPath, read by the DTO's mapping
 * attributes.
 */
namespace Unique.DTO.Table.SwitchHuntGroupHiPath
{
// This class was auto-generated
public partial class SchemaDef
{
    public const string TableOrViewName = "SwitchHuntGroupHiPath";
    
    public const string FdGUID = "GUID";
    public const string FdSwitchGUID = "SwitchGUID";
    public const string FdHuntGroupName = "Hunt_Group_Name";
}
}
