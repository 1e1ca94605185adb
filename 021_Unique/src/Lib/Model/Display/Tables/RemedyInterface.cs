/*
 * Holds one configuration row of the RemedyInterface table as an NPoco record. The row has service
 * and method names, a username and byte password, a WorkFlowGUID, paging values, file paths,
 * logging and interval settings, and two nullable GUIDs named Pre_ and Post_Remedy_Service_GUID.
 * The key is declared with AutoIncrement = false, so inserts use the key already on the object,
 * and the constructor supplies a fresh one. Every setter stores its value and then passes the
 * matching column name to MarkColumnModified. ExplicitColumns limits the mapping to properties
 * marked with Column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("RemedyInterface")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class RemedyInterface : CairsDBRecord<RemedyInterface>
    {
        public RemedyInterface()
        {
            // Goes through the setter, so the generated key is marked modified as soon as the
            // object exists. A later assignment replaces it.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Interface_Name;
        [Column("Interface_Name")]
        public string Interface_Name
        {
            get { return _Interface_Name; }
            set { _Interface_Name = value; MarkColumnModified("Interface_Name"); }
        }

        private string _Username;
        [Column("Username")]
        public string Username
        {
            get { return _Username; }
            set { _Username = value; MarkColumnModified("Username"); }
        }

        /// <summary>
        /// Kept as raw bytes. The getter hands out the same array, so changing its elements in
        /// place does not pass through the setter and does not call MarkColumnModified.
        /// </summary>
        private byte[] _Password;
        [Column("Password")]
        public byte[] Password
        {
            get { return _Password; }
            set { _Password = value; MarkColumnModified("Password"); }
        }

        private string _Remedy_Service_Name;
        [Column("Remedy_Service_Name")]
        public string Remedy_Service_Name
        {
            get { return _Remedy_Service_Name; }
            set { _Remedy_Service_Name = value; MarkColumnModified("Remedy_Service_Name"); }
        }

        private string _Remedy_Method;
        [Column("Remedy_Method")]
        public string Remedy_Method
        {
            get { return _Remedy_Method; }
            set { _Remedy_Method = value; MarkColumnModified("Remedy_Method"); }
        }

        /// <summary>
        /// A byte, so only values 0 to 255 fit. This class gives no meaning to the values.
        /// </summary>
        private byte _Action_Type;
        [Column("Action_Type")]
        public byte Action_Type
        {
            get { return _Action_Type; }
            set { _Action_Type = value; MarkColumnModified("Action_Type"); }
        }

        /// <summary>
        /// Not nullable. If it is never set, it stays Guid.Empty, which is still written as a value
        /// rather than as null.
        /// </summary>
        private System.Guid _WorkFlowGUID;
        [Column("WorkFlowGUID")]
        public System.Guid WorkFlowGUID
        {
            get { return _WorkFlowGUID; }
            set { _WorkFlowGUID = value; MarkColumnModified("WorkFlowGUID"); }
        }

        private string _Remedy_Ticket_Number_Field_Name;
        [Column("Remedy_Ticket_Number_Field_Name")]
        public string Remedy_Ticket_Number_Field_Name
        {
            get { return _Remedy_Ticket_Number_Field_Name; }
            set { _Remedy_Ticket_Number_Field_Name = value; MarkColumnModified("Remedy_Ticket_Number_Field_Name"); }
        }

        private string _Qualification;
        [Column("Qualification")]
        public string Qualification
        {
            get { return _Qualification; }
            set { _Qualification = value; MarkColumnModified("Qualification"); }
        }

        /// <summary>
        /// Start_Record and Max_Limit are plain ints that start at 0 on a new instance. No range is
        /// checked here.
        /// </summary>
        private int _Start_Record;
        [Column("Start_Record")]
        public int Start_Record
        {
            get { return _Start_Record; }
            set { _Start_Record = value; MarkColumnModified("Start_Record"); }
        }

        private int _Max_Limit;
        [Column("Max_Limit")]
        public int Max_Limit
        {
            get { return _Max_Limit; }
            set { _Max_Limit = value; MarkColumnModified("Max_Limit"); }
        }

        /// <summary>
        /// The bools here (Load_From_File, Debug_Log, Disabled) start as false on a new instance,
        /// so a fresh row has each of them off until it is set.
        /// </summary>
        private bool _Load_From_File;
        [Column("Load_From_File")]
        public bool Load_From_File
        {
            get { return _Load_From_File; }
            set { _Load_From_File = value; MarkColumnModified("Load_From_File"); }
        }

        private string _WSDL_Template_Client_Path_and_File;
        [Column("WSDL_Template_Client_Path_and_File")]
        public string WSDL_Template_Client_Path_and_File
        {
            get { return _WSDL_Template_Client_Path_and_File; }
            set { _WSDL_Template_Client_Path_and_File = value; MarkColumnModified("WSDL_Template_Client_Path_and_File"); }
        }

        private string _Pseudo_Response_CES_File;
        [Column("Pseudo_Response_CES_File")]
        public string Pseudo_Response_CES_File
        {
            get { return _Pseudo_Response_CES_File; }
            set { _Pseudo_Response_CES_File = value; MarkColumnModified("Pseudo_Response_CES_File"); }
        }

        private bool _Debug_Log;
        [Column("Debug_Log")]
        public bool Debug_Log
        {
            get { return _Debug_Log; }
            set { _Debug_Log = value; MarkColumnModified("Debug_Log"); }
        }

        /// <summary>
        /// This class gives no unit for Run_Interval. It is stored as written and starts at 0.
        /// </summary>
        private int _Run_Interval;
        [Column("Run_Interval")]
        public int Run_Interval
        {
            get { return _Run_Interval; }
            set { _Run_Interval = value; MarkColumnModified("Run_Interval"); }
        }

        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }

        /// <summary>
        /// Nullable, unlike WorkFlowGUID, so both the pre and post service GUIDs may be left as
        /// null.
        /// </summary>
        private System.Guid? _Pre_Remedy_Service_GUID;
        [Column("Pre_Remedy_Service_GUID")]
        public System.Guid? Pre_Remedy_Service_GUID
        {
            get { return _Pre_Remedy_Service_GUID; }
            set { _Pre_Remedy_Service_GUID = value; MarkColumnModified("Pre_Remedy_Service_GUID"); }
        }

        private System.Guid? _Post_Remedy_Service_GUID;
        [Column("Post_Remedy_Service_GUID")]
        public System.Guid? Post_Remedy_Service_GUID
        {
            get { return _Post_Remedy_Service_GUID; }
            set { _Post_Remedy_Service_GUID = value; MarkColumnModified("Post_Remedy_Service_GUID"); }
        }

        private bool _Disabled;
        [Column("Disabled")]
        public bool Disabled
        {
            get { return _Disabled; }
            set { _Disabled = value; MarkColumnModified("Disabled"); }
        }
    }
}
