/*
 * Maps one row of BillsByDeliveryMethod into a serializable record about one billed history entry.
 * It holds the account number and type, mail and e-mail delivery preferences, the bill period,
 * delivery timestamps, due date, fiscal year and ZIP code. Each setter stores its value in a
 * backing field and then reports its column name to MarkColumnModified from CairsDBRecord. Nothing
 * in the class derives one value from another.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillsByDeliveryMethod")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillsByDeliveryMethod : CairsDBRecord<BillsByDeliveryMethod>
    {
        /// <summary>
        /// GUID and BilledHistoryGUID are both non-nullable and are separate columns. Neither is
        /// declared as a primary key here.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// Account_Type and the two delivery preferences are non-nullable bytes. Each holds a whole
        /// number from 0 to 255, reads 0 when unassigned, and has no meaning attached to any value
        /// here.
        /// </summary>
        private byte _Account_Type;
        [Column("Account_Type")]
        public byte Account_Type
        {
            get { return _Account_Type; }
            set { _Account_Type = value; MarkColumnModified("Account_Type"); }
        }

        private byte _Mail_Delivery_Preference;
        [Column("Mail_Delivery_Preference")]
        public byte Mail_Delivery_Preference
        {
            get { return _Mail_Delivery_Preference; }
            set { _Mail_Delivery_Preference = value; MarkColumnModified("Mail_Delivery_Preference"); }
        }

        private byte _EMail_Delivery_Preference;
        [Column("EMail_Delivery_Preference")]
        public byte EMail_Delivery_Preference
        {
            get { return _EMail_Delivery_Preference; }
            set { _EMail_Delivery_Preference = value; MarkColumnModified("EMail_Delivery_Preference"); }
        }

        /// <summary>
        /// Bill_From_Date and Bill_To_Date are non-nullable, and nothing checks that the start
        /// precedes the end.
        /// </summary>
        private System.DateTime _Bill_From_Date;
        [Column("Bill_From_Date")]
        public System.DateTime Bill_From_Date
        {
            get { return _Bill_From_Date; }
            set { _Bill_From_Date = value; MarkColumnModified("Bill_From_Date"); }
        }

        private System.DateTime _Bill_To_Date;
        [Column("Bill_To_Date")]
        public System.DateTime Bill_To_Date
        {
            get { return _Bill_To_Date; }
            set { _Bill_To_Date = value; MarkColumnModified("Bill_To_Date"); }
        }

        /// <summary>
        /// Date_Mailed, Date_EMailed, Date_Copied and Last_Delivery_Attempt_Date are nullable. Each
        /// one is independent, so any mix of set and null is representable.
        /// </summary>
        private System.DateTime? _Date_Mailed;
        [Column("Date_Mailed")]
        public System.DateTime? Date_Mailed
        {
            get { return _Date_Mailed; }
            set { _Date_Mailed = value; MarkColumnModified("Date_Mailed"); }
        }

        private System.DateTime? _Date_EMailed;
        [Column("Date_EMailed")]
        public System.DateTime? Date_EMailed
        {
            get { return _Date_EMailed; }
            set { _Date_EMailed = value; MarkColumnModified("Date_EMailed"); }
        }

        private System.DateTime? _Date_Copied;
        [Column("Date_Copied")]
        public System.DateTime? Date_Copied
        {
            get { return _Date_Copied; }
            set { _Date_Copied = value; MarkColumnModified("Date_Copied"); }
        }

        private System.DateTime? _Last_Delivery_Attempt_Date;
        [Column("Last_Delivery_Attempt_Date")]
        public System.DateTime? Last_Delivery_Attempt_Date
        {
            get { return _Last_Delivery_Attempt_Date; }
            set { _Last_Delivery_Attempt_Date = value; MarkColumnModified("Last_Delivery_Attempt_Date"); }
        }

        /// <summary>
        /// Billed_Date and Due_Date are non-nullable DateTime values. Nothing compares them with
        /// each other or with the bill period.
        /// </summary>
        private System.DateTime _Billed_Date;
        [Column("Billed_Date")]
        public System.DateTime Billed_Date
        {
            get { return _Billed_Date; }
            set { _Billed_Date = value; MarkColumnModified("Billed_Date"); }
        }

        private string _Fiscal_Year;
        [Column("Fiscal_Year")]
        public string Fiscal_Year
        {
            get { return _Fiscal_Year; }
            set { _Fiscal_Year = value; MarkColumnModified("Fiscal_Year"); }
        }

        /// <summary>
        /// Completion_Time is a nullable DateTime, so it carries a full date and time, not a time
        /// of day alone.
        /// </summary>
        private System.DateTime? _Completion_Time;
        [Column("Completion_Time")]
        public System.DateTime? Completion_Time
        {
            get { return _Completion_Time; }
            set { _Completion_Time = value; MarkColumnModified("Completion_Time"); }
        }

        private System.DateTime _Due_Date;
        [Column("Due_Date")]
        public System.DateTime Due_Date
        {
            get { return _Due_Date; }
            set { _Due_Date = value; MarkColumnModified("Due_Date"); }
        }

        /// <summary>
        /// Zip_Code is a string, so the value is kept exactly as given, including any leading zeros
        /// or extension.
        /// </summary>
        private string _Zip_Code;
        [Column("Zip_Code")]
        public string Zip_Code
        {
            get { return _Zip_Code; }
            set { _Zip_Code = value; MarkColumnModified("Zip_Code"); }
        }
    }
}
