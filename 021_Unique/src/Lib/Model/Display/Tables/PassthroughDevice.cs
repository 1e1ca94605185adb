/*
 * Maps one row of the PassthroughDevice table to an object whose properties NPoco reads and writes
 * under the names in their Column attributes. Each setter stores the value in its backing field,
 * then calls the inherited MarkColumnModified with that same column name, so the base record
 * learns which columns were assigned since the object was built or loaded. The constructor draws a
 * fresh GUID, and that GUID is the primary key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns makes NPoco map only members that carry a Column attribute. AutoIncrement =
    /// false means an insert takes the key value from this object rather than having the database
    /// produce one.
    /// </summary>
    [Serializable]
    [TableName("PassthroughDevice")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PassthroughDevice : CairsDBRecord<PassthroughDevice>
    {
        /// <summary>
        /// Needed because the key isn't generated by the database; without it every new device
        /// would have to get its GUID from the caller.
        /// </summary>
        public PassthroughDevice()
        {
            // Assigned through the property, so GUID is marked modified from the moment of
            // construction; when the mapper fills the object from a row, the setter replaces this
            // value with the stored key.
            GUID = Guid.NewGuid();
        }

        /// <summary>
        /// The backing fields are only read back by getters; writing one directly inside the class
        /// would skip MarkColumnModified.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Passthrough_Device_Name;
        [Column("Passthrough_Device_Name")]
        public string Passthrough_Device_Name
        {
            get { return _Passthrough_Device_Name; }
            set { _Passthrough_Device_Name = value; MarkColumnModified("Passthrough_Device_Name"); }
        }

        /// <summary>
        /// Not nullable here, unlike Device_Type and Install_Date, so every device record carries
        /// some site value.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Nullable byte: holds 0 to 255, or null when unset.
        /// </summary>
        private byte? _Device_Type;
        [Column("Device_Type")]
        public byte? Device_Type
        {
            get { return _Device_Type; }
            set { _Device_Type = value; MarkColumnModified("Device_Type"); }
        }

        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        /// <summary>
        /// Kept as raw bytes, like Enable_Secret, RSAKey_Passphrase and Node_Password. The setter
        /// keeps the array reference it is given, so to record a change, assign a new array;
        /// editing the existing array's bytes never passes through MarkColumnModified.
        /// </summary>
        private byte[] _Password;
        [Column("Password")]
        public byte[] Password
        {
            get { return _Password; }
            set { _Password = value; MarkColumnModified("Password"); }
        }

        private byte[] _Enable_Secret;
        [Column("Enable_Secret")]
        public byte[] Enable_Secret
        {
            get { return _Enable_Secret; }
            set { _Enable_Secret = value; MarkColumnModified("Enable_Secret"); }
        }

        private string _IP_Address;
        [Column("IP_Address")]
        public string IP_Address
        {
            get { return _IP_Address; }
            set { _IP_Address = value; MarkColumnModified("IP_Address"); }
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

        private string _Settings;
        [Column("Settings")]
        public string Settings
        {
            get { return _Settings; }
            set { _Settings = value; MarkColumnModified("Settings"); }
        }

        private string _Commands;
        [Column("Commands")]
        public string Commands
        {
            get { return _Commands; }
            set { _Commands = value; MarkColumnModified("Commands"); }
        }

        private string _RSAKey_File_Path;
        [Column("RSAKey_File_Path")]
        public string RSAKey_File_Path
        {
            get { return _RSAKey_File_Path; }
            set { _RSAKey_File_Path = value; MarkColumnModified("RSAKey_File_Path"); }
        }

        /// <summary>
        /// Same byte-array handling as Password: only a fresh assignment is marked modified.
        /// </summary>
        private byte[] _RSAKey_Passphrase;
        [Column("RSAKey_Passphrase")]
        public byte[] RSAKey_Passphrase
        {
            get { return _RSAKey_Passphrase; }
            set { _RSAKey_Passphrase = value; MarkColumnModified("RSAKey_Passphrase"); }
        }

        /// <summary>
        /// Another nullable byte column, 0 to 255 or null, stored as given without checks.
        /// </summary>
        private byte? _SSH_Authentication_Method;
        [Column("SSH_Authentication_Method")]
        public byte? SSH_Authentication_Method
        {
            get { return _SSH_Authentication_Method; }
            set { _SSH_Authentication_Method = value; MarkColumnModified("SSH_Authentication_Method"); }
        }

        private string _Node_User_Name;
        [Column("Node_User_Name")]
        public string Node_User_Name
        {
            get { return _Node_User_Name; }
            set { _Node_User_Name = value; MarkColumnModified("Node_User_Name"); }
        }

        /// <summary>
        /// The string passed to MarkColumnModified matches the Column attribute in every setter
        /// here; a renamed column needs both changed together.
        /// </summary>
        private byte[] _Node_Password;
        [Column("Node_Password")]
        public byte[] Node_Password
        {
            get { return _Node_Password; }
            set { _Node_Password = value; MarkColumnModified("Node_Password"); }
        }
    }
}
