/*
 * Names the table and its seven columns. The table name contains spaces, and the DTO's TableOrView
 * attribute repeats it as a literal rather than reading this constant.
 */
namespace Unique.DTO.Table.SwitchHiPathCOSFeature
{
// This class was auto-generated
public partial class SchemaDef
{
    public const string TableOrViewName = "Switch HiPath COS Feature";
    
    public const string FdGUID = "GUID";
    public const string FdCOSFeatureName = "COS_Feature_Name";
    public const string FdAddFeatureCode = "Add_Feature_Code";
    public const string FdDeleteFeatureCode = "Delete_Feature_Code";
    public const string FdVoice = "Voice";
    public const string FdFax = "Fax";
    public const string FdData = "Data";
}
}
