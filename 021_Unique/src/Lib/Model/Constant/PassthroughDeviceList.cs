/*
 * Names the PassthroughDeviceList source and its six columns. Its Device_Name and Site differ from
 * Passthrough_Device_Name and SiteGUID in PassthroughDevice, so a constant from one class does not
 * name a column of the other.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PassthroughDeviceList
    {
        public const string TableName = "PassthroughDeviceList";
        /// <summary>
        /// Six entries, GUID first, matching the Field order.
        /// </summary>
        public static readonly string[]Fields = new string[]
        {
            "GUID",
            "Site",
            "Device_Name",
            "Device_Type",
            "Install_Date",
            "Description",
        } ;

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Site = "Site";
            public const string Device_Name = "Device_Name";
            public const string Device_Type = "Device_Type";
            public const string Install_Date = "Install_Date";
            public const string Description = "Description";
        }
    }
}
