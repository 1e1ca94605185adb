/*
 * Table and column names for SwitchHuntGroupMember; each column name is spelled the same as its
 * DTO property.
 */
namespace Unique.DTO.Table.SwitchHuntGroupMember
{
// This class was auto-generated
public partial class SchemaDef
{
    public const string TableOrViewName = "SwitchHuntGroupMember";
    
    public const string FdGUID = "GUID";
    public const string FdDirectoryHuntGroupGUID = "DirectoryHuntGroupGUID";
    public const string FdMember = "Member";
    public const string FdPosition = "Position";
}
}
