/*
 * Names the SwitchSync_EWSD_KeyFeature table and its columns as constants. The values keep the
 * database spelling, such as "Feature_Name" for FdFeatureName, while FKMName and ButtonNumber have
 * no underscores.
 */
namespace Unique.DTO.Table.SwitchSyncEWSDKeyFeature
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchSync_EWSD_KeyFeature";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdDataSame = "DataSame";
        public const string FdFKMName = "FKMName";
        public const string FdButtonNumber = "ButtonNumber";
        public const string FdFeatureName = "Feature_Name";
        public const string FdActivator = "Activator";
        public const string FdIndicator = "Indicator";
    }
}
