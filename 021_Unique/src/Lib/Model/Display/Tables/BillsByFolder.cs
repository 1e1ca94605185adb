/*
 * Maps one row of BillsByFolder into a serializable record that links a folder name and an account
 * folder name to a billing account and billed history entry. It also holds the bill end date and
 * account type. Each setter stores its value and then calls the inherited MarkColumnModified with
 * the column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillsByFolder")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillsByFolder : CairsDBRecord<BillsByFolder>
    {
        /// <summary>
        /// GUID is non-nullable, while BillingAccountGUID and BilledHistoryGUID are nullable, so a
        /// folder row may name neither an account nor a bill.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid? _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private System.Guid? _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid? BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        /// <summary>
        /// Folder_Name and Account_Folder_Name are two separate text columns. Neither is derived
        /// from the other.
        /// </summary>
        private string _Folder_Name;
        [Column("Folder_Name")]
        public string Folder_Name
        {
            get { return _Folder_Name; }
            set { _Folder_Name = value; MarkColumnModified("Folder_Name"); }
        }

        /// <summary>
        /// Bill_To_Date is non-nullable, and it is the only date in this record.
        /// </summary>
        private System.DateTime _Bill_To_Date;
        [Column("Bill_To_Date")]
        public System.DateTime Bill_To_Date
        {
            get { return _Bill_To_Date; }
            set { _Bill_To_Date = value; MarkColumnModified("Bill_To_Date"); }
        }

        private string _Account_Folder_Name;
        [Column("Account_Folder_Name")]
        public string Account_Folder_Name
        {
            get { return _Account_Folder_Name; }
            set { _Account_Folder_Name = value; MarkColumnModified("Account_Folder_Name"); }
        }

        /// <summary>
        /// Account_Type is a non-nullable byte from 0 to 255 that reads 0 until it is assigned.
        /// </summary>
        private byte _Account_Type;
        [Column("Account_Type")]
        public byte Account_Type
        {
            get { return _Account_Type; }
            set { _Account_Type = value; MarkColumnModified("Account_Type"); }
        }
    }
}
