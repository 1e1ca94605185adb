/*
 * Table and column names for SwitchHotLineIndex. The DTO's mapping attributes read these
 * constants, so a change here moves the mapping too.
 */
namespace Unique.DTO.Table.SwitchHotLineIndex
{
// This class was auto-generated
public partial class SchemaDef
{
    public const string TableOrViewName = "SwitchHotLineIndex";
    
    public const string FdGUID = "GUID";
    public const string FdSwitchGUID = "SwitchGUID";
    public const string FdHotLineIndex = "HotLineIndex";
    public const string FdDestinationNumber = "DestinationNumber";
}
}
