/*
 * Maps one NetworkDeviceType row: a name, an OID string, a vendor string, a description, and four
 * groups of defaults for trunk, access, mixed and patch ports. Each group pairs an optional
 * port-type Guid with optional start and end port numbers, all nullable. The constructor generates
 * the Guid key through its setter, and every setter reports its column name to MarkColumnModified.
 * Nothing here derives port ranges or checks them against each other.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("NetworkDeviceType")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class NetworkDeviceType : CairsDBRecord<NetworkDeviceType>
    {
        /// <summary>
        /// Going through GUID rather than the field means a new type is created with its key column
        /// already marked as modified.
        /// </summary>
        public NetworkDeviceType()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Device_Type_Name;
        [Column("Device_Type_Name")]
        public string Device_Type_Name
        {
            get { return _Device_Type_Name; }
            set { _Device_Type_Name = value; MarkColumnModified("Device_Type_Name"); }
        }

        /// <summary>
        /// Device_Type_OID is stored as a string, so dotted identifiers are kept as text and are
        /// not parsed or compared numerically.
        /// </summary>
        private string _Device_Type_OID;
        [Column("Device_Type_OID")]
        public string Device_Type_OID
        {
            get { return _Device_Type_OID; }
            set { _Device_Type_OID = value; MarkColumnModified("Device_Type_OID"); }
        }

        private string _Device_Type_Vendor;
        [Column("Device_Type_Vendor")]
        public string Device_Type_Vendor
        {
            get { return _Device_Type_Vendor; }
            set { _Device_Type_Vendor = value; MarkColumnModified("Device_Type_Vendor"); }
        }

        /// <summary>
        /// Each Default*PortTypeGUID is nullable and set independently of its start and end
        /// numbers, so a type may name a port type with no range, or a range with no port type.
        /// </summary>
        private System.Guid? _DefaultTrunkPortTypeGUID;
        [Column("DefaultTrunkPortTypeGUID")]
        public System.Guid? DefaultTrunkPortTypeGUID
        {
            get { return _DefaultTrunkPortTypeGUID; }
            set { _DefaultTrunkPortTypeGUID = value; MarkColumnModified("DefaultTrunkPortTypeGUID"); }
        }

        /// <summary>
        /// Start and end are separate nullable ints; for example, a start of 1 and an end of 24
        /// mean 24 ports only if callers count inclusively, and nothing here rejects an end smaller
        /// than its start.
        /// </summary>
        private int? _Default_Start_Trunk_Port;
        [Column("Default_Start_Trunk_Port")]
        public int? Default_Start_Trunk_Port
        {
            get { return _Default_Start_Trunk_Port; }
            set { _Default_Start_Trunk_Port = value; MarkColumnModified("Default_Start_Trunk_Port"); }
        }

        private int? _Default_End_Trunk_Port;
        [Column("Default_End_Trunk_Port")]
        public int? Default_End_Trunk_Port
        {
            get { return _Default_End_Trunk_Port; }
            set { _Default_End_Trunk_Port = value; MarkColumnModified("Default_End_Trunk_Port"); }
        }

        private System.Guid? _DefaultAccessPortTypeGUID;
        [Column("DefaultAccessPortTypeGUID")]
        public System.Guid? DefaultAccessPortTypeGUID
        {
            get { return _DefaultAccessPortTypeGUID; }
            set { _DefaultAccessPortTypeGUID = value; MarkColumnModified("DefaultAccessPortTypeGUID"); }
        }

        /// <summary>
        /// The access, mixed and patch ranges follow the same pattern as the trunk pair, and none
        /// of the four ranges is checked for overlap with another.
        /// </summary>
        private int? _Default_Start_Access_Port;
        [Column("Default_Start_Access_Port")]
        public int? Default_Start_Access_Port
        {
            get { return _Default_Start_Access_Port; }
            set { _Default_Start_Access_Port = value; MarkColumnModified("Default_Start_Access_Port"); }
        }

        private int? _Default_End_Access_Port;
        [Column("Default_End_Access_Port")]
        public int? Default_End_Access_Port
        {
            get { return _Default_End_Access_Port; }
            set { _Default_End_Access_Port = value; MarkColumnModified("Default_End_Access_Port"); }
        }

        private System.Guid? _DefaultMixedPortTypeGUID;
        [Column("DefaultMixedPortTypeGUID")]
        public System.Guid? DefaultMixedPortTypeGUID
        {
            get { return _DefaultMixedPortTypeGUID; }
            set { _DefaultMixedPortTypeGUID = value; MarkColumnModified("DefaultMixedPortTypeGUID"); }
        }

        private int? _Default_Start_Mixed_Port;
        [Column("Default_Start_Mixed_Port")]
        public int? Default_Start_Mixed_Port
        {
            get { return _Default_Start_Mixed_Port; }
            set { _Default_Start_Mixed_Port = value; MarkColumnModified("Default_Start_Mixed_Port"); }
        }

        private int? _Default_End_Mixed_Port;
        [Column("Default_End_Mixed_Port")]
        public int? Default_End_Mixed_Port
        {
            get { return _Default_End_Mixed_Port; }
            set { _Default_End_Mixed_Port = value; MarkColumnModified("Default_End_Mixed_Port"); }
        }

        private System.Guid? _DefaultPatchPortTypeGUID;
        [Column("DefaultPatchPortTypeGUID")]
        public System.Guid? DefaultPatchPortTypeGUID
        {
            get { return _DefaultPatchPortTypeGUID; }
            set { _DefaultPatchPortTypeGUID = value; MarkColumnModified("DefaultPatchPortTypeGUID"); }
        }

        private int? _Default_Start_Patch_Port;
        [Column("Default_Start_Patch_Port")]
        public int? Default_Start_Patch_Port
        {
            get { return _Default_Start_Patch_Port; }
            set { _Default_Start_Patch_Port = value; MarkColumnModified("Default_Start_Patch_Port"); }
        }

        private int? _Default_End_Patch_Port;
        [Column("Default_End_Patch_Port")]
        public int? Default_End_Patch_Port
        {
            get { return _Default_End_Patch_Port; }
            set { _Default_End_Patch_Port = value; MarkColumnModified("Default_End_Patch_Port"); }
        }

        /// <summary>
        /// The description is free text, and this class enforces no length limit on it.
        /// </summary>
        private string _Device_Type_Description;
        [Column("Device_Type_Description")]
        public string Device_Type_Description
        {
            get { return _Device_Type_Description; }
            set { _Device_Type_Description = value; MarkColumnModified("Device_Type_Description"); }
        }
    }
}
