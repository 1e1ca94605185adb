/*
 * Names the MissingUnbilledCallRecordAccounts source and its six columns, as the ordered Fields
 * array and as Field constants.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class MissingUnbilledCallRecordAccount
            {
                /// <summary>
                /// These six names equal, in order, indexes 1 to 6 of
                /// ImportedCallRecordUnbilledByAccount.Fields, which adds BACGUID at index 0.
                /// </summary>
                public static readonly string[] Fields = { "Extension", "SiteGUID", "Site", "Total_Calls", "Total_Cost", "Year_Month"
                            };
                /// <summary>
                /// The value is plural while the class name is singular.
                /// </summary>
                public const string TableName = "MissingUnbilledCallRecordAccounts";
                public static class Field
                {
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
