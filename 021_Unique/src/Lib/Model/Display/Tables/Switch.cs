/*
 * Holds one row of the Switch table, the widest record in this group. It carries a name and a
 * software load key, byte codes for manufacturer and type, routing strings, directory and API
 * settings, and ten free-text and five date slots. Every property follows the same pattern: a
 * private field, a Column tag so that ExplicitColumns includes it, and a setter that stores the
 * value and then calls MarkColumnModified with the exact column name. Nullable value types mark
 * columns that may hold NULL. Non-nullable ones always carry a value, falling back to the type's
 * default on a new object. When adding a column, the string passed to MarkColumnModified must
 * match the Column name, because nothing here checks that the two agree.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Switch")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Switch : CairsDBRecord<Switch>
    {
        /// <summary>
        /// The primary key is generated locally because AutoIncrement is off. The call goes through
        /// the setter, so GUID is reported as modified on every new instance. If GUID is assigned
        /// again later, the generated value is replaced.
        /// </summary>
        public Switch()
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

        private string _Switch_Name;
        [Column("Switch_Name")]
        public string Switch_Name
        {
            get { return _Switch_Name; }
            set { _Switch_Name = value; MarkColumnModified("Switch_Name"); }
        }

        /// <summary>
        /// SoftwareLoadGUID is non-nullable and always holds some Guid, while ResourceManagerGUID
        /// below is nullable and may be left unset.
        /// </summary>
        private System.Guid _SoftwareLoadGUID;
        [Column("SoftwareLoadGUID")]
        public System.Guid SoftwareLoadGUID
        {
            get { return _SoftwareLoadGUID; }
            set { _SoftwareLoadGUID = value; MarkColumnModified("SoftwareLoadGUID"); }
        }

        /// <summary>
        /// Manufacturer is a raw byte code from 0 to 255. This class attaches no meaning to the
        /// numbers and accepts any byte.
        /// </summary>
        private byte _Manufacturer;
        [Column("Manufacturer")]
        public byte Manufacturer
        {
            get { return _Manufacturer; }
            set { _Manufacturer = value; MarkColumnModified("Manufacturer"); }
        }

        /// <summary>
        /// This is the same byte type as Switch_Type in SwitchCardNamesByType, where it forms part
        /// of that table's composite key.
        /// </summary>
        private byte _Switch_Type;
        [Column("Switch_Type")]
        public byte Switch_Type
        {
            get { return _Switch_Type; }
            set { _Switch_Type = value; MarkColumnModified("Switch_Type"); }
        }

        /// <summary>
        /// Use_Routing is a non-nullable bool, so a new Switch reads false until set. The three
        /// trunk route strings below are stored as given, with no format check.
        /// </summary>
        private bool _Use_Routing;
        [Column("Use_Routing")]
        public bool Use_Routing
        {
            get { return _Use_Routing; }
            set { _Use_Routing = value; MarkColumnModified("Use_Routing"); }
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
        /// This flag has three states: true, false and null. A caller that tests it must handle
        /// null explicitly, for example with == true, because a nullable bool cannot be used
        /// directly in an if.
        /// </summary>
        private bool? _Allow_Duplicate_Directory_Line;
        [Column("Allow_Duplicate_Directory_Line")]
        public bool? Allow_Duplicate_Directory_Line
        {
            get { return _Allow_Duplicate_Directory_Line; }
            set { _Allow_Duplicate_Directory_Line = value; MarkColumnModified("Allow_Duplicate_Directory_Line"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// Install_Date is optional. Null here is written as a database NULL rather than a default
        /// date.
        /// </summary>
        private System.DateTime? _Install_Date;
        [Column("Install_Date")]
        public System.DateTime? Install_Date
        {
            get { return _Install_Date; }
            set { _Install_Date = value; MarkColumnModified("Install_Date"); }
        }

        private System.Guid? _ResourceManagerGUID;
        [Column("ResourceManagerGUID")]
        public System.Guid? ResourceManagerGUID
        {
            get { return _ResourceManagerGUID; }
            set { _ResourceManagerGUID = value; MarkColumnModified("ResourceManagerGUID"); }
        }

        /// <summary>
        /// Both prefix lengths are nullable bytes, so they hold 0 to 255 or null. A larger int
        /// forced in with an unchecked cast wraps around: (byte)300 becomes 44.
        /// </summary>
        private byte? _Port_HASU_Summary_Prefix_Length;
        [Column("Port_HASU_Summary_Prefix_Length")]
        public byte? Port_HASU_Summary_Prefix_Length
        {
            get { return _Port_HASU_Summary_Prefix_Length; }
            set { _Port_HASU_Summary_Prefix_Length = value; MarkColumnModified("Port_HASU_Summary_Prefix_Length"); }
        }

        private byte? _Port_HASU_Summary_Detail_Prefix_Length;
        [Column("Port_HASU_Summary_Detail_Prefix_Length")]
        public byte? Port_HASU_Summary_Detail_Prefix_Length
        {
            get { return _Port_HASU_Summary_Detail_Prefix_Length; }
            set { _Port_HASU_Summary_Detail_Prefix_Length = value; MarkColumnModified("Port_HASU_Summary_Detail_Prefix_Length"); }
        }

        /// <summary>
        /// Cache_Behavior_for_API is a nullable byte code, so null and 0 are distinct values.
        /// </summary>
        private byte? _Cache_Behavior_for_API;
        [Column("Cache_Behavior_for_API")]
        public byte? Cache_Behavior_for_API
        {
            get { return _Cache_Behavior_for_API; }
            set { _Cache_Behavior_for_API = value; MarkColumnModified("Cache_Behavior_for_API"); }
        }

        /// <summary>
        /// Null and 0 are different values for API_Query_Result_Limit, and this class does not
        /// require the limit to be positive.
        /// </summary>
        private int? _API_Query_Result_Limit;
        [Column("API_Query_Result_Limit")]
        public int? API_Query_Result_Limit
        {
            get { return _API_Query_Result_Limit; }
            set { _API_Query_Result_Limit = value; MarkColumnModified("API_Query_Result_Limit"); }
        }

        /// <summary>
        /// Linked_Association_Set is an optional key that may stay null.
        /// </summary>
        private System.Guid? _Linked_Association_Set;
        [Column("Linked_Association_Set")]
        public System.Guid? Linked_Association_Set
        {
            get { return _Linked_Association_Set; }
            set { _Linked_Association_Set = value; MarkColumnModified("Linked_Association_Set"); }
        }

        /// <summary>
        /// Standard_Set_Preference is another nullable byte code with no meaning attached in this
        /// class. Standard_Directory_Prefix is stored as free text.
        /// </summary>
        private byte? _Standard_Set_Preference;
        [Column("Standard_Set_Preference")]
        public byte? Standard_Set_Preference
        {
            get { return _Standard_Set_Preference; }
            set { _Standard_Set_Preference = value; MarkColumnModified("Standard_Set_Preference"); }
        }

        private string _Standard_Directory_Prefix;
        [Column("Standard_Directory_Prefix")]
        public string Standard_Directory_Prefix
        {
            get { return _Standard_Directory_Prefix; }
            set { _Standard_Directory_Prefix = value; MarkColumnModified("Standard_Directory_Prefix"); }
        }

        /// <summary>
        /// The ten Switch_Misc_Info text slots are independent columns. Setting one reports only
        /// that column to MarkColumnModified, leaving the other nine untouched.
        /// </summary>
        private string _Switch_Misc_Info_1;
        [Column("Switch_Misc_Info_1")]
        public string Switch_Misc_Info_1
        {
            get { return _Switch_Misc_Info_1; }
            set { _Switch_Misc_Info_1 = value; MarkColumnModified("Switch_Misc_Info_1"); }
        }

        private string _Switch_Misc_Info_2;
        [Column("Switch_Misc_Info_2")]
        public string Switch_Misc_Info_2
        {
            get { return _Switch_Misc_Info_2; }
            set { _Switch_Misc_Info_2 = value; MarkColumnModified("Switch_Misc_Info_2"); }
        }

        private string _Switch_Misc_Info_3;
        [Column("Switch_Misc_Info_3")]
        public string Switch_Misc_Info_3
        {
            get { return _Switch_Misc_Info_3; }
            set { _Switch_Misc_Info_3 = value; MarkColumnModified("Switch_Misc_Info_3"); }
        }

        private string _Switch_Misc_Info_4;
        [Column("Switch_Misc_Info_4")]
        public string Switch_Misc_Info_4
        {
            get { return _Switch_Misc_Info_4; }
            set { _Switch_Misc_Info_4 = value; MarkColumnModified("Switch_Misc_Info_4"); }
        }

        private string _Switch_Misc_Info_5;
        [Column("Switch_Misc_Info_5")]
        public string Switch_Misc_Info_5
        {
            get { return _Switch_Misc_Info_5; }
            set { _Switch_Misc_Info_5 = value; MarkColumnModified("Switch_Misc_Info_5"); }
        }

        private string _Switch_Misc_Info_6;
        [Column("Switch_Misc_Info_6")]
        public string Switch_Misc_Info_6
        {
            get { return _Switch_Misc_Info_6; }
            set { _Switch_Misc_Info_6 = value; MarkColumnModified("Switch_Misc_Info_6"); }
        }

        private string _Switch_Misc_Info_7;
        [Column("Switch_Misc_Info_7")]
        public string Switch_Misc_Info_7
        {
            get { return _Switch_Misc_Info_7; }
            set { _Switch_Misc_Info_7 = value; MarkColumnModified("Switch_Misc_Info_7"); }
        }

        private string _Switch_Misc_Info_8;
        [Column("Switch_Misc_Info_8")]
        public string Switch_Misc_Info_8
        {
            get { return _Switch_Misc_Info_8; }
            set { _Switch_Misc_Info_8 = value; MarkColumnModified("Switch_Misc_Info_8"); }
        }

        private string _Switch_Misc_Info_9;
        [Column("Switch_Misc_Info_9")]
        public string Switch_Misc_Info_9
        {
            get { return _Switch_Misc_Info_9; }
            set { _Switch_Misc_Info_9 = value; MarkColumnModified("Switch_Misc_Info_9"); }
        }

        private string _Switch_Misc_Info_10;
        [Column("Switch_Misc_Info_10")]
        public string Switch_Misc_Info_10
        {
            get { return _Switch_Misc_Info_10; }
            set { _Switch_Misc_Info_10 = value; MarkColumnModified("Switch_Misc_Info_10"); }
        }

        /// <summary>
        /// The five Switch_Misc_Date slots are nullable, so any of them may be empty. As with the
        /// text slots, each setter reports only its own column.
        /// </summary>
        private System.DateTime? _Switch_Misc_Date_1;
        [Column("Switch_Misc_Date_1")]
        public System.DateTime? Switch_Misc_Date_1
        {
            get { return _Switch_Misc_Date_1; }
            set { _Switch_Misc_Date_1 = value; MarkColumnModified("Switch_Misc_Date_1"); }
        }

        private System.DateTime? _Switch_Misc_Date_2;
        [Column("Switch_Misc_Date_2")]
        public System.DateTime? Switch_Misc_Date_2
        {
            get { return _Switch_Misc_Date_2; }
            set { _Switch_Misc_Date_2 = value; MarkColumnModified("Switch_Misc_Date_2"); }
        }

        private System.DateTime? _Switch_Misc_Date_3;
        [Column("Switch_Misc_Date_3")]
        public System.DateTime? Switch_Misc_Date_3
        {
            get { return _Switch_Misc_Date_3; }
            set { _Switch_Misc_Date_3 = value; MarkColumnModified("Switch_Misc_Date_3"); }
        }

        private System.DateTime? _Switch_Misc_Date_4;
        [Column("Switch_Misc_Date_4")]
        public System.DateTime? Switch_Misc_Date_4
        {
            get { return _Switch_Misc_Date_4; }
            set { _Switch_Misc_Date_4 = value; MarkColumnModified("Switch_Misc_Date_4"); }
        }

        private System.DateTime? _Switch_Misc_Date_5;
        [Column("Switch_Misc_Date_5")]
        public System.DateTime? Switch_Misc_Date_5
        {
            get { return _Switch_Misc_Date_5; }
            set { _Switch_Misc_Date_5 = value; MarkColumnModified("Switch_Misc_Date_5"); }
        }
    }
}
