/*
 * Holds the name WorkOrderDescriptionView and its eight field names, from GUID through
 * Current_Time_Frame, given both as the ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class WorkOrderDescriptionView
    {
        public const string TableName = "WorkOrderDescriptionView";
        public static readonly string[] Fields = new[] { "GUID", "SiteGUID", "Order_Number", "Site_Name", "Building_Name", "Description", "Status", "Current_Time_Frame" };

        /// <summary>
        /// Each constant equals its own identifier, so a name changed here must also be changed in
        /// Fields.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SiteGUID = "SiteGUID";
            public const string Order_Number = "Order_Number";
            public const string Site_Name = "Site_Name";
            public const string Building_Name = "Building_Name";
            public const string Description = "Description";
            public const string Status = "Status";
            public const string Current_Time_Frame = "Current_Time_Frame";
        }
    }
}
