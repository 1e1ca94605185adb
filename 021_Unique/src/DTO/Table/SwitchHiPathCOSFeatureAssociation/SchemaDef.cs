/*
 * Table and column names for SwitchHiPathCOSFeatureAssociation; every column name here equals its
 * property name.
 */
namespace Unique.DTO.Table.SwitchHiPathCOSFeatureAssociation
{
// This class was auto-generated
public partial class SchemaDef
{
    public const string TableOrViewName = "SwitchHiPathCOSFeatureAssociation";
    
    public const string FdGUID = "GUID";
    public const string FdCOSGUID = "COSGUID";
    public const string FdCOSFeatureGUID = "COSFeatureGUID";
}
}
