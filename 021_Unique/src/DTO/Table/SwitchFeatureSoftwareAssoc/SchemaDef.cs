/*
 * Holds the table name and both column names of SwitchFeatureSoftwareAssociation as compile-time
 * string constants.
 */
namespace Unique.DTO.Table.SwitchFeatureSoftwareAssoc
{
// This class was auto-generated
public partial class SchemaDef
{
    public const string TableOrViewName = "SwitchFeatureSoftwareAssociation";
    
    public const string FdSoftwareLoadGUID = "Software_Load_GUID";
    public const string FdCodeGUID = "Code_GUID";
}
}
