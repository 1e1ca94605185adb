/*
 * Maps a row of CustomerCodeEmailSendTo, holding one email address with an email type and a
 * send-to type for a customer code. Rows are keyed by a GUID that the constructor creates with
 * Guid.NewGuid(), and setters record each assigned column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CustomerCodeEmailSendTo")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomerCodeEmailSendTo : CairsDBRecord<CustomerCodeEmailSendTo>
    {
        /// <summary>
        /// GUID is set through the property, so a fresh instance already has GUID reported to
        /// MarkColumnModified before any other field is assigned.
        /// </summary>
        public CustomerCodeEmailSendTo()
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

        private System.Guid _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }

        /// <summary>
        /// Email_Type and Send_To_Type are raw bytes taken as given; this class maps no names or
        /// ranges onto them.
        /// </summary>
        private byte _Email_Type;
        [Column("Email_Type")]
        public byte Email_Type
        {
            get { return _Email_Type; }
            set { _Email_Type = value; MarkColumnModified("Email_Type"); }
        }

        private byte _Send_To_Type;
        [Column("Send_To_Type")]
        public byte Send_To_Type
        {
            get { return _Send_To_Type; }
            set { _Send_To_Type = value; MarkColumnModified("Send_To_Type"); }
        }

        /// <summary>
        /// Email_Address is stored without any format check.
        /// </summary>
        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }
    }
}
