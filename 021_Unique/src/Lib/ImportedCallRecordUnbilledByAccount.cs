/*
 * Names the ImportedCallRecordUnbilledByAccount source and its seven columns, both as the ordered
 * Fields array and as Field constants.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class ImportedCallRecordUnbilledByAccount
            {
                /// <summary>
                /// Fields[1] to Fields[6] equal, in order, the six columns of
                /// MissingUnbilledCallRecordAccount; only BACGUID at index 0 is extra.
                /// </summary>
                public static readonly string[] Fields = { "BACGUID", "Extension", "SiteGUID", "Site", "Total_Calls", "Total_Cost", "Year_Month"
                            };
                public const string TableName = "ImportedCallRecordUnbilledByAccount";
                public static class Field
                {
                    /// <summary>
                    /// The billed variant names its account column BillingAccountGUID instead of
                    /// BACGUID.
                    /// </summary>
                    public const string BACGUID = "BACGUID";
                    public const string Extension = "Extension";
                    public const string SiteGUID = "SiteGUID";
                    public const string Site = "Site";
                    public const string Total_Calls = "Total_Calls";
                    public const string Total_Cost = "Total_Cost";
                    public const string Year_Month = "Year_Month";

                }
            }
        }
    }
}
