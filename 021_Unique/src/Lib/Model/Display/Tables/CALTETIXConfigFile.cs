/*
 * Maps one CALTETIXConfigFile row, keyed by GUID with AutoIncrement off, to properties whose
 * setters store the value and then call MarkColumnModified. No constructor assigns the key, so
 * GUID is Guid.Empty until a caller sets it. CALTETIXUserAgentOrSetTypeGUID is nullable and may
 * hold no value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CALTETIXConfigFile")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXConfigFile : CairsDBRecord<CALTETIXConfigFile>
    {
        /// <summary>
        /// The name, folder path, description, encoding and root tag strings are null on a new
        /// instance and are not checked when set.
        /// </summary>
        private string _CALTETIX_Config_File_Common_Name;
        [Column("CALTETIX_Config_File_Common_Name")]
        public string CALTETIX_Config_File_Common_Name
        {
            get { return _CALTETIX_Config_File_Common_Name; }
            set { _CALTETIX_Config_File_Common_Name = value; MarkColumnModified("CALTETIX_Config_File_Common_Name"); }
        }

        private string _Server_Sub_Folder_Path;
        [Column("Server_Sub_Folder_Path")]
        public string Server_Sub_Folder_Path
        {
            get { return _Server_Sub_Folder_Path; }
            set { _Server_Sub_Folder_Path = value; MarkColumnModified("Server_Sub_Folder_Path"); }
        }

        /// <summary>
        /// Record_Type is a byte, so only 0 to 255 fit. Assigning an int needs an explicit cast,
        /// which wraps larger values in an unchecked context, so 256 becomes 0.
        /// </summary>
        private byte _Record_Type;
        [Column("Record_Type")]
        public byte Record_Type
        {
            get { return _Record_Type; }
            set { _Record_Type = value; MarkColumnModified("Record_Type"); }
        }

        private string _CALTETIX_Config_File_Description;
        [Column("CALTETIX_Config_File_Description")]
        public string CALTETIX_Config_File_Description
        {
            get { return _CALTETIX_Config_File_Description; }
            set { _CALTETIX_Config_File_Description = value; MarkColumnModified("CALTETIX_Config_File_Description"); }
        }

        private string _CALTETIX_Config_File_XML_Encoding;
        [Column("CALTETIX_Config_File_XML_Encoding")]
        public string CALTETIX_Config_File_XML_Encoding
        {
            get { return _CALTETIX_Config_File_XML_Encoding; }
            set { _CALTETIX_Config_File_XML_Encoding = value; MarkColumnModified("CALTETIX_Config_File_XML_Encoding"); }
        }

        private string _Root_Tag;
        [Column("Root_Tag")]
        public string Root_Tag
        {
            get { return _Root_Tag; }
            set { _Root_Tag = value; MarkColumnModified("Root_Tag"); }
        }

        /// <summary>
        /// Reads false on a new instance until set or loaded.
        /// </summary>
        private bool _Disabled;
        [Column("Disabled")]
        public bool Disabled
        {
            get { return _Disabled; }
            set { _Disabled = value; MarkColumnModified("Disabled"); }
        }
    

        /// <summary>
        /// The key comes after the other columns here, which does not affect mapping because
        /// columns are matched by their Column name, not by order.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Nullable, so null is stored as a column with no value, and clearing it still calls
        /// MarkColumnModified.
        /// </summary>
        private System.Guid? _CALTETIXUserAgentOrSetTypeGUID;
        [Column("CALTETIXUserAgentOrSetTypeGUID")]
        public System.Guid? CALTETIXUserAgentOrSetTypeGUID
        {
            get { return _CALTETIXUserAgentOrSetTypeGUID; }
            set { _CALTETIXUserAgentOrSetTypeGUID = value; MarkColumnModified("CALTETIXUserAgentOrSetTypeGUID"); }
        }
}
}
