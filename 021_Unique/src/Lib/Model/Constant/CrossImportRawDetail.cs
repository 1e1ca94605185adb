/*
 * Defines the CrossImportRawDetail name and thirteen field-name constants, repeated in the same
 * order by Fields. Eight of its entries, including GUID, Terminal_Position and Import_Status, are
 * spelled the same as in CrossImportDetail. The other five are SiteGUID and name or number fields
 * that have no counterpart there.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CrossImportRawDetail
    {
        public const string TableName = "CrossImportRawDetail";

        /// <summary>
        /// Code that reads Fields by index depends on this order: Terminal_Position sits at index 5
        /// here but at index 3 in CrossImportDetail.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.CrossConnectGUID
            ,Field.SiteGUID
            ,Field.Building_Name
            ,Field.Terminal_Name
            ,Field.Terminal_Position
            ,Field.Connection_Name
            ,Field.Connection_Path_Number
            ,Field.Path_Position
            ,Field.Channel_Number
            ,Field.PathUsageGUID
            ,Field.Import_Status
            ,Field.Import_Notes
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string CrossConnectGUID = "CrossConnectGUID";
            public const string SiteGUID = "SiteGUID";
            public const string Building_Name = "Building_Name";
            public const string Terminal_Name = "Terminal_Name";
            public const string Terminal_Position = "Terminal_Position";
            public const string Connection_Name = "Connection_Name";
            public const string Connection_Path_Number = "Connection_Path_Number";
            public const string Path_Position = "Path_Position";
            public const string Channel_Number = "Channel_Number";
            public const string PathUsageGUID = "PathUsageGUID";
            public const string Import_Status = "Import_Status";
            public const string Import_Notes = "Import_Notes";
        }
        
    }
}
