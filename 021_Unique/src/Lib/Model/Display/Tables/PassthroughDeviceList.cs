/*
 * Maps rows of PassthroughDeviceList, which names a device's site with a Site string and its name
 * with Device_Name, where PassthroughDevice uses SiteGUID and Passthrough_Device_Name. Setters
 * record each assigned column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// There is no PrimaryKey attribute and no constructor, so nothing generates GUID here; it
    /// holds whatever the caller or a loaded row puts into it.
    /// </summary>
    [Serializable]
    [TableName("PassthroughDeviceList")]
    [ExplicitColumns]
    [DisplayModel]
    public class PassthroughDeviceList : CairsDBRecord<PassthroughDeviceList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _Device_Name;
        [Column("Device_Name")]
        public string Device_Name
        {
            get { return _Device_Name; }
            set { _Device_Name = value; MarkColumnModified("Device_Name"); }
        }

        /// <summary>
        /// Nullable byte, 0 to 255 or null, matching the Device_Type type on PassthroughDevice.
        /// </summary>
        private byte? _Device_Type;
        [Column("Device_Type")]
        public byte? Device_Type
        {
            get { return _Device_Type; }
            set { _Device_Type = value; MarkColumnModified("Device_Type"); }
        }

        private System.DateTime? _Install_Date;
        [Column("Install_Date")]
        public System.DateTime? Install_Date
        {
            get { return _Install_Date; }
            set { _Install_Date = value; MarkColumnModified("Install_Date"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }
    }
}
