/*
 * Maps rows of the StandardDirectoryCiscoSetList table, a wider variant of the classic Cisco set
 * record that adds Set_Device_Identifier, Status_Date and Set_Type_Name. Each setter stores the
 * value and then reports the column name through MarkColumnModified from CairsDBRecord, so the
 * order in which properties are assigned does not matter. No primary key or constructor is
 * declared, so GUID begins as Guid.Empty.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardDirectoryCiscoSetList")]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardDirectoryCiscoSetList : CairsDBRecord<StandardDirectoryCiscoSetList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// As a nullable short, a missing button number is null rather than 0, and values outside
        /// -32768 to 32767 cannot be held.
        /// </summary>
        private short? _Button_Number;
        [Column("Button_Number")]
        public short? Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private string _IP_Address;
        [Column("IP_Address")]
        public string IP_Address
        {
            get { return _IP_Address; }
            set { _IP_Address = value; MarkColumnModified("IP_Address"); }
        }

        private string _MAC_Address;
        [Column("MAC_Address")]
        public string MAC_Address
        {
            get { return _MAC_Address; }
            set { _MAC_Address = value; MarkColumnModified("MAC_Address"); }
        }

        private string _Device_Name;
        [Column("Device_Name")]
        public string Device_Name
        {
            get { return _Device_Name; }
            set { _Device_Name = value; MarkColumnModified("Device_Name"); }
        }

        /// <summary>
        /// The identifier is held as text, and this record applies no format or length rule to it.
        /// </summary>
        private string _Set_Device_Identifier;
        [Column("Set_Device_Identifier")]
        public string Set_Device_Identifier
        {
            get { return _Set_Device_Identifier; }
            set { _Set_Device_Identifier = value; MarkColumnModified("Set_Device_Identifier"); }
        }

        private string _Sync_Status;
        [Column("Sync_Status")]
        public string Sync_Status
        {
            get { return _Sync_Status; }
            set { _Sync_Status = value; MarkColumnModified("Sync_Status"); }
        }

        /// <summary>
        /// This is a nullable date, so it is null when no status date is held.
        /// </summary>
        private System.DateTime? _Status_Date;
        [Column("Status_Date")]
        public System.DateTime? Status_Date
        {
            get { return _Status_Date; }
            set { _Status_Date = value; MarkColumnModified("Status_Date"); }
        }

        private string _Set_Type_Name;
        [Column("Set_Type_Name")]
        public string Set_Type_Name
        {
            get { return _Set_Type_Name; }
            set { _Set_Type_Name = value; MarkColumnModified("Set_Type_Name"); }
        }

        private string _Switch_Name;
        [Column("Switch_Name")]
        public string Switch_Name
        {
            get { return _Switch_Name; }
            set { _Switch_Name = value; MarkColumnModified("Switch_Name"); }
        }

        /// <summary>
        /// This is nullable here but non-nullable in the classic variant. Assigning it to that
        /// record's property needs a null check, because reading .Value on an empty Guid? throws
        /// InvalidOperationException.
        /// </summary>
        private System.Guid? _StandardDirectoryGUID;
        [Column("StandardDirectoryGUID")]
        public System.Guid? StandardDirectoryGUID
        {
            get { return _StandardDirectoryGUID; }
            set { _StandardDirectoryGUID = value; MarkColumnModified("StandardDirectoryGUID"); }
        }
    }
}
