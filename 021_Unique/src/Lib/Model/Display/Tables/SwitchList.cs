/*
 * Reads rows from SwitchView into a switch summary: a name, software load text and GUID,
 * manufacturer and type codes, a routing flag, three trunk route strings, an install date and two
 * API settings. The same column set appears in SwitchListBySite, which adds SiteGUID, and in
 * SwitchListBySiteName, which adds Site text and holds Manufacturer and Switch_Type as strings.
 * Setters report each change to the CairsDBRecord base through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The mapped name SwitchView differs from the class name. There is no PrimaryKey attribute or
    /// constructor, so GUID is never generated here.
    /// </summary>
    [Serializable]
    [TableName("SwitchView")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchList : CairsDBRecord<SwitchList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Switch_Name;
        [Column("Switch_Name")]
        public string Switch_Name
        {
            get { return _Switch_Name; }
            set { _Switch_Name = value; MarkColumnModified("Switch_Name"); }
        }

        /// <summary>
        /// Cache_Behavior_for_API is a nullable byte: null means no value, and anything else is a
        /// raw code from 0 to 255 that this class does not name.
        /// </summary>
        private byte? _Cache_Behavior_for_API;
        [Column("Cache_Behavior_for_API")]
        public byte? Cache_Behavior_for_API
        {
            get { return _Cache_Behavior_for_API; }
            set { _Cache_Behavior_for_API = value; MarkColumnModified("Cache_Behavior_for_API"); }
        }

        private string _Software_Load;
        [Column("Software_Load")]
        public string Software_Load
        {
            get { return _Software_Load; }
            set { _Software_Load = value; MarkColumnModified("Software_Load"); }
        }

        /// <summary>
        /// Manufacturer and Switch_Type are byte codes here but strings in SwitchListBySiteName, so
        /// values cannot be assigned between the two classes without conversion.
        /// </summary>
        private byte _Manufacturer;
        [Column("Manufacturer")]
        public byte Manufacturer
        {
            get { return _Manufacturer; }
            set { _Manufacturer = value; MarkColumnModified("Manufacturer"); }
        }

        private byte _Switch_Type;
        [Column("Switch_Type")]
        public byte Switch_Type
        {
            get { return _Switch_Type; }
            set { _Switch_Type = value; MarkColumnModified("Switch_Type"); }
        }

        /// <summary>
        /// Use_Routing is a non-nullable bool, so only true or false can be held.
        /// </summary>
        private bool _Use_Routing;
        [Column("Use_Routing")]
        public bool Use_Routing
        {
            get { return _Use_Routing; }
            set { _Use_Routing = value; MarkColumnModified("Use_Routing"); }
        }

        /// <summary>
        /// The Software_Load text and SoftwareLoadGUID are separate columns, and setting one does
        /// not update the other.
        /// </summary>
        private System.Guid _SoftwareLoadGUID;
        [Column("SoftwareLoadGUID")]
        public System.Guid SoftwareLoadGUID
        {
            get { return _SoftwareLoadGUID; }
            set { _SoftwareLoadGUID = value; MarkColumnModified("SoftwareLoadGUID"); }
        }

        private string _DSN_Trunk_Route;
        [Column("DSN_Trunk_Route")]
        public string DSN_Trunk_Route
        {
            get { return _DSN_Trunk_Route; }
            set { _DSN_Trunk_Route = value; MarkColumnModified("DSN_Trunk_Route"); }
        }

        private string _Commercial_Trunk_Route;
        [Column("Commercial_Trunk_Route")]
        public string Commercial_Trunk_Route
        {
            get { return _Commercial_Trunk_Route; }
            set { _Commercial_Trunk_Route = value; MarkColumnModified("Commercial_Trunk_Route"); }
        }

        private string _Message_Trunk_Route;
        [Column("Message_Trunk_Route")]
        public string Message_Trunk_Route
        {
            get { return _Message_Trunk_Route; }
            set { _Message_Trunk_Route = value; MarkColumnModified("Message_Trunk_Route"); }
        }

        /// <summary>
        /// Install_Date and API_Query_Result_Limit are nullable, so callers must handle null. A
        /// null limit is distinct from a limit of 0.
        /// </summary>
        private System.DateTime? _Install_Date;
        [Column("Install_Date")]
        public System.DateTime? Install_Date
        {
            get { return _Install_Date; }
            set { _Install_Date = value; MarkColumnModified("Install_Date"); }
        }

        private int? _API_Query_Result_Limit;
        [Column("API_Query_Result_Limit")]
        public int? API_Query_Result_Limit
        {
            get { return _API_Query_Result_Limit; }
            set { _API_Query_Result_Limit = value; MarkColumnModified("API_Query_Result_Limit"); }
        }
    }
}
