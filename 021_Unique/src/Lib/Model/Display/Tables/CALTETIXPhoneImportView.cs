/*
 * Maps rows read from CALTETIXPhoneImportView, a flat record that combines a set template,
 * directory number, MAC address, button, address names, port, station and device name. Unlike the
 * table classes beside it, it declares no PrimaryKey and no constructor, so GUID is neither
 * generated nor treated as a key and stays at its default until set. Each setter still stores its
 * value and then reports its column to MarkColumnModified, as the writable tables do.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CALTETIXPhoneImportView")]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXPhoneImportView : CairsDBRecord<CALTETIXPhoneImportView>
    {
        /// <summary>
        /// Without a PrimaryKey attribute, GUID is an ordinary mapped column here, and nothing in
        /// the class marks which column identifies a row.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Set_Template_Name;
        [Column("Set_Template_Name")]
        public string Set_Template_Name
        {
            get { return _Set_Template_Name; }
            set { _Set_Template_Name = value; MarkColumnModified("Set_Template_Name"); }
        }

        /// <summary>
        /// A string, so the number keeps any leading zeros or separators.
        /// </summary>
        private string _Standard_Directory_Number;
        [Column("Standard_Directory_Number")]
        public string Standard_Directory_Number
        {
            get { return _Standard_Directory_Number; }
            set { _Standard_Directory_Number = value; MarkColumnModified("Standard_Directory_Number"); }
        }

        private string _MAC_Address;
        /// <summary>
        /// A string, as in CALTETIXDevice, so values can be matched between the two without
        /// conversion.
        /// </summary>
        [Column("MAC_Address")]
        public string MAC_Address
        {
            get { return _MAC_Address; }
            set { _MAC_Address = value; MarkColumnModified("MAC_Address"); }
        }

        /// <summary>
        /// A nullable short, so a row can have no button number, and any value lies between -32768
        /// and 32767.
        /// </summary>
        private short? _Button_Number;
        [Column("Button_Number")]
        public short? Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        /// <summary>
        /// Non-nullable, so every row carries a definite true or false.
        /// </summary>
        private bool _Is_Primary;
        [Column("Is_Primary")]
        public bool Is_Primary
        {
            get { return _Is_Primary; }
            set { _Is_Primary = value; MarkColumnModified("Is_Primary"); }
        }

        private string _CALTETIX_Address_First_Name;
        [Column("CALTETIX_Address_First_Name")]
        public string CALTETIX_Address_First_Name
        {
            get { return _CALTETIX_Address_First_Name; }
            set { _CALTETIX_Address_First_Name = value; MarkColumnModified("CALTETIX_Address_First_Name"); }
        }

        private string _CALTETIX_Address_Last_Name;
        [Column("CALTETIX_Address_Last_Name")]
        public string CALTETIX_Address_Last_Name
        {
            get { return _CALTETIX_Address_Last_Name; }
            set { _CALTETIX_Address_Last_Name = value; MarkColumnModified("CALTETIX_Address_Last_Name"); }
        }

        private string _CALTETIX_Address_Mailbox_Name;
        [Column("CALTETIX_Address_Mailbox_Name")]
        public string CALTETIX_Address_Mailbox_Name
        {
            get { return _CALTETIX_Address_Mailbox_Name; }
            set { _CALTETIX_Address_Mailbox_Name = value; MarkColumnModified("CALTETIX_Address_Mailbox_Name"); }
        }

        private int _CALTETIX_Port;
        /// <summary>
        /// An int, the same type as CALTETIX_Port on CALTETIXStation, so values copy between the
        /// two directly.
        /// </summary>
        [Column("CALTETIX_Port")]
        public int CALTETIX_Port
        {
            get { return _CALTETIX_Port; }
            set { _CALTETIX_Port = value; MarkColumnModified("CALTETIX_Port"); }
        }

        private string _CALTETIX_Station_Name;
        /// <summary>
        /// Same column name and string type as the station name on CALTETIXStation.
        /// </summary>
        [Column("CALTETIX_Station_Name")]
        public string CALTETIX_Station_Name
        {
            get { return _CALTETIX_Station_Name; }
            set { _CALTETIX_Station_Name = value; MarkColumnModified("CALTETIX_Station_Name"); }
        }

        private string _CALTETIX_Device_Name;
        /// <summary>
        /// Same column name and string type as the device name on CALTETIXDevice.
        /// </summary>
        [Column("CALTETIX_Device_Name")]
        public string CALTETIX_Device_Name
        {
            get { return _CALTETIX_Device_Name; }
            set { _CALTETIX_Device_Name = value; MarkColumnModified("CALTETIX_Device_Name"); }
        }
    }
}
