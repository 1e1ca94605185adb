/*
 * Names the SwitchHuntGroup table and its eight columns. Pilot_Member, Hunt_Group_Name,
 * Hunt_Group_Type and Ring_Type use underscores, while the other four match their property names.
 */
namespace Unique.DTO.Table.SwitchHuntGroup
{
// This class was auto-generated
public partial class SchemaDef
{
    public const string TableOrViewName = "SwitchHuntGroup";
    
    public const string FdGUID = "GUID";
    public const string FdPilotMember = "Pilot_Member";
    public const string FdSwitchGUID = "SwitchGUID";
    public const string FdHuntGroupName = "Hunt_Group_Name";
    public const string FdHuntGroupType = "Hunt_Group_Type";
    public const string FdDescription = "Description";
    public const string FdCXGroup = "CXGroup";
    public const string FdRingType = "Ring_Type";
}
}
