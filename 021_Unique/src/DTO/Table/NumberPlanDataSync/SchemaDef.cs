/*
 * Holds the NumberPlanDataSync table name and its column names as compile-time string constants,
 * so other code can refer to columns without typing literals. Every business column appears twice,
 * once plain and once with a _CAIRS suffix, while the first five (GUID, SyncProjectGUID,
 * Processing_State, Record_State, Status) have no such twin. The values repeat the strings that
 * SchemaName in this namespace returns, so a renamed column must be changed in both places.
 */
namespace Unique.DTO.Table.NumberPlanDataSync
{
    public class SchemaDef
    {
        /// <summary>
        /// Because these are const, the C# compiler copies each value into every assembly that uses
        /// it; after changing one, callers in other assemblies keep the old text until they are
        /// rebuilt.
        /// </summary>
        public const string TableOrViewName = "NumberPlanDataSync";
        public const string FdGUID = "GUID";
        public const string FdSyncProjectGUID = "SyncProjectGUID";
        public const string FdProcessingState = "Processing_State";
        public const string FdRecordState = "Record_State";
        public const string FdStatus = "Status";
        public const string FdNumberPlanMainGUID = "NumberPlanMainGUID";
        /// <summary>
        /// Each _CAIRS name is the plain column name with that suffix appended, e.g.
        /// Number_Plan_Name becomes Number_Plan_Name_CAIRS, while the C# constant drops that
        /// underscore and becomes FdNumberPlanNameCAIRS.
        /// </summary>
        public const string FdNumberPlanMainGUIDCAIRS = "NumberPlanMainGUID_CAIRS";
        public const string FdNumberPlanName = "Number_Plan_Name";
        public const string FdNumberPlanNameCAIRS = "Number_Plan_Name_CAIRS";
        public const string FdNumberPlanType = "Number_Plan_Type";
        public const string FdNumberPlanTypeCAIRS = "Number_Plan_Type_CAIRS";
        public const string FdPrimaryBillingSiteGUID = "PrimaryBillingSiteGUID";
        public const string FdPrimaryBillingSiteGUIDCAIRS = "PrimaryBillingSiteGUID_CAIRS";
        public const string FdDialLength = "Dial_Length";
        public const string FdDialLengthCAIRS = "Dial_Length_CAIRS";
        public const string FdCountryCode = "Country_Code";
        public const string FdCountryCodeCAIRS = "Country_Code_CAIRS";
        public const string FdAreaCode = "Area_Code";
        public const string FdAreaCodeCAIRS = "Area_Code_CAIRS";
        public const string FdDirectoryNumberMask = "Directory_Number_Mask";
        public const string FdDirectoryNumberMaskCAIRS = "Directory_Number_Mask_CAIRS";
        public const string FdDSNExchange = "DSN_Exchange";
        public const string FdDSNExchangeCAIRS = "DSN_Exchange_CAIRS";
        public const string FdMonthsBeforeReuse = "Months_Before_Reuse";
        public const string FdMonthsBeforeReuseCAIRS = "Months_Before_Reuse_CAIRS";
        public const string FdOfficial = "Official";
        public const string FdOfficialCAIRS = "Official_CAIRS";
        public const string FdCairsPrefix = "Cairs_Prefix";
        public const string FdCairsPrefixCAIRS = "Cairs_Prefix_CAIRS";
        public const string FdSwitchPrefix = "Switch_Prefix";
        public const string FdSwitchPrefixCAIRS = "Switch_Prefix_CAIRS";
        public const string FdBaseDigits = "Base_Digits";
        public const string FdBaseDigitsCAIRS = "Base_Digits_CAIRS";
        public const string FdInterface911Prefix = "Interface_911_Prefix";
        public const string FdInterface911PrefixCAIRS = "Interface_911_Prefix_CAIRS";
        public const string FdStandardDirectoryLinkOption = "Standard_Directory_Link_Option";
        public const string FdStandardDirectoryLinkOptionCAIRS = "Standard_Directory_Link_Option_CAIRS";
        public const string FdStandardDirectoryPrefix = "Standard_Directory_Prefix";
        public const string FdStandardDirectoryPrefixCAIRS = "Standard_Directory_Prefix_CAIRS";
    }
}
