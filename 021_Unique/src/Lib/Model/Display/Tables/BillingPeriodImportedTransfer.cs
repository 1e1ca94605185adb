/*
 * Maps one row of the BillingPeriodImportedTransfer table, using the same pattern as the charge
 * record. Each column-backed property writes its private field and then passes its column name to
 * MarkColumnModified, and the constructor gives every new instance a fresh GUID key through that
 * setter. Besides the billing run and original-charge ids, it carries call details such as number,
 * location, duration and data usage, plus ten numbered vendor text columns.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The table name is singular here, unlike BillingPeriodImportedCharges, and is mapped exactly
    /// as written. ExplicitColumns limits the mapping to Column-tagged properties, and the
    /// non-auto-increment key means the GUID comes from code.
    /// </summary>
    [Serializable]
    [TableName("BillingPeriodImportedTransfer")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingPeriodImportedTransfer : CairsDBRecord<BillingPeriodImportedTransfer>
    {
        /// <summary>
        /// A new GUID is made for each instance and set through the property, so the GUID column is
        /// reported to MarkColumnModified immediately. Assign another value to GUID to use an
        /// existing key instead.
        /// </summary>
        public BillingPeriodImportedTransfer()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // As with every setter in this class, the field is stored first and MarkColumnModified
            // is called even when the value has not changed.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _BillingRunGUID;
        [Column("BillingRunGUID")]
        public System.Guid BillingRunGUID
        {
            get { return _BillingRunGUID; }
            set { _BillingRunGUID = value; MarkColumnModified("BillingRunGUID"); }
        }

        /// <summary>
        /// Non-nullable like BillingRunGUID, so a transfer always carries some value here. The
        /// class does not check that the id matches any charge row.
        /// </summary>
        private System.Guid _OriginalChargeGUID;
        [Column("OriginalChargeGUID")]
        public System.Guid OriginalChargeGUID
        {
            get { return _OriginalChargeGUID; }
            set { _OriginalChargeGUID = value; MarkColumnModified("OriginalChargeGUID"); }
        }

        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        private string _Call_Type;
        [Column("Call_Type")]
        public string Call_Type
        {
            get { return _Call_Type; }
            set { _Call_Type = value; MarkColumnModified("Call_Type"); }
        }

        /// <summary>
        /// Cost reads 0 until set, while Foreign_Currency_Cost is nullable and may stay null.
        /// Neither value is derived from the other here.
        /// </summary>
        private decimal _Cost;
        [Column("Cost")]
        public decimal Cost
        {
            get { return _Cost; }
            set { _Cost = value; MarkColumnModified("Cost"); }
        }

        private decimal? _Foreign_Currency_Cost;
        [Column("Foreign_Currency_Cost")]
        public decimal? Foreign_Currency_Cost
        {
            get { return _Foreign_Currency_Cost; }
            set { _Foreign_Currency_Cost = value; MarkColumnModified("Foreign_Currency_Cost"); }
        }

        private System.DateTime? _Charge_Date_and_Time;
        [Column("Charge_Date_and_Time")]
        public System.DateTime? Charge_Date_and_Time
        {
            get { return _Charge_Date_and_Time; }
            set { _Charge_Date_and_Time = value; MarkColumnModified("Charge_Date_and_Time"); }
        }

        private string _Called_Number;
        [Column("Called_Number")]
        public string Called_Number
        {
            get { return _Called_Number; }
            set { _Called_Number = value; MarkColumnModified("Called_Number"); }
        }

        private string _Auth_Code;
        [Column("Auth_Code")]
        public string Auth_Code
        {
            get { return _Auth_Code; }
            set { _Auth_Code = value; MarkColumnModified("Auth_Code"); }
        }

        private string _Country;
        [Column("Country")]
        public string Country
        {
            get { return _Country; }
            set { _Country = value; MarkColumnModified("Country"); }
        }

        private string _State;
        [Column("State")]
        public string State
        {
            get { return _State; }
            set { _State = value; MarkColumnModified("State"); }
        }

        private string _City;
        [Column("City")]
        public string City
        {
            get { return _City; }
            set { _City = value; MarkColumnModified("City"); }
        }

        /// <summary>
        /// Seconds as a nullable long; a 90-minute call is 5,400. Null means no duration was
        /// supplied, which is distinct from a zero-second call.
        /// </summary>
        private long? _Duration_In_Seconds;
        [Column("Duration_In_Seconds")]
        public long? Duration_In_Seconds
        {
            get { return _Duration_In_Seconds; }
            set { _Duration_In_Seconds = value; MarkColumnModified("Duration_In_Seconds"); }
        }

        /// <summary>
        /// A double, unlike the decimal cost columns, so it is binary floating point. A value such
        /// as 0.1 is stored approximately, and sums of many readings can drift slightly.
        /// </summary>
        private double? _Data_Usage_In_KB;
        [Column("Data_Usage_In_KB")]
        public double? Data_Usage_In_KB
        {
            get { return _Data_Usage_In_KB; }
            set { _Data_Usage_In_KB = value; MarkColumnModified("Data_Usage_In_KB"); }
        }

        /// <summary>
        /// Ten separately declared free-text columns. Each needs its own field, property and
        /// identical Column and MarkColumnModified names.
        /// </summary>
        private string _Vendor_Charge_Miscellaneous_1;
        [Column("Vendor_Charge_Miscellaneous_1")]
        public string Vendor_Charge_Miscellaneous_1
        {
            get { return _Vendor_Charge_Miscellaneous_1; }
            set { _Vendor_Charge_Miscellaneous_1 = value; MarkColumnModified("Vendor_Charge_Miscellaneous_1"); }
        }

        private string _Vendor_Charge_Miscellaneous_2;
        [Column("Vendor_Charge_Miscellaneous_2")]
        public string Vendor_Charge_Miscellaneous_2
        {
            get { return _Vendor_Charge_Miscellaneous_2; }
            set { _Vendor_Charge_Miscellaneous_2 = value; MarkColumnModified("Vendor_Charge_Miscellaneous_2"); }
        }

        private string _Vendor_Charge_Miscellaneous_3;
        [Column("Vendor_Charge_Miscellaneous_3")]
        public string Vendor_Charge_Miscellaneous_3
        {
            get { return _Vendor_Charge_Miscellaneous_3; }
            set { _Vendor_Charge_Miscellaneous_3 = value; MarkColumnModified("Vendor_Charge_Miscellaneous_3"); }
        }

        private string _Vendor_Charge_Miscellaneous_4;
        [Column("Vendor_Charge_Miscellaneous_4")]
        public string Vendor_Charge_Miscellaneous_4
        {
            get { return _Vendor_Charge_Miscellaneous_4; }
            set { _Vendor_Charge_Miscellaneous_4 = value; MarkColumnModified("Vendor_Charge_Miscellaneous_4"); }
        }

        private string _Vendor_Charge_Miscellaneous_5;
        [Column("Vendor_Charge_Miscellaneous_5")]
        public string Vendor_Charge_Miscellaneous_5
        {
            get { return _Vendor_Charge_Miscellaneous_5; }
            set { _Vendor_Charge_Miscellaneous_5 = value; MarkColumnModified("Vendor_Charge_Miscellaneous_5"); }
        }

        private string _Vendor_Charge_Miscellaneous_6;
        [Column("Vendor_Charge_Miscellaneous_6")]
        public string Vendor_Charge_Miscellaneous_6
        {
            get { return _Vendor_Charge_Miscellaneous_6; }
            set { _Vendor_Charge_Miscellaneous_6 = value; MarkColumnModified("Vendor_Charge_Miscellaneous_6"); }
        }

        private string _Vendor_Charge_Miscellaneous_7;
        [Column("Vendor_Charge_Miscellaneous_7")]
        public string Vendor_Charge_Miscellaneous_7
        {
            get { return _Vendor_Charge_Miscellaneous_7; }
            set { _Vendor_Charge_Miscellaneous_7 = value; MarkColumnModified("Vendor_Charge_Miscellaneous_7"); }
        }

        private string _Vendor_Charge_Miscellaneous_8;
        [Column("Vendor_Charge_Miscellaneous_8")]
        public string Vendor_Charge_Miscellaneous_8
        {
            get { return _Vendor_Charge_Miscellaneous_8; }
            set { _Vendor_Charge_Miscellaneous_8 = value; MarkColumnModified("Vendor_Charge_Miscellaneous_8"); }
        }

        private string _Vendor_Charge_Miscellaneous_9;
        [Column("Vendor_Charge_Miscellaneous_9")]
        public string Vendor_Charge_Miscellaneous_9
        {
            get { return _Vendor_Charge_Miscellaneous_9; }
            set { _Vendor_Charge_Miscellaneous_9 = value; MarkColumnModified("Vendor_Charge_Miscellaneous_9"); }
        }

        private string _Vendor_Charge_Miscellaneous_10;
        [Column("Vendor_Charge_Miscellaneous_10")]
        public string Vendor_Charge_Miscellaneous_10
        {
            get { return _Vendor_Charge_Miscellaneous_10; }
            set { _Vendor_Charge_Miscellaneous_10 = value; MarkColumnModified("Vendor_Charge_Miscellaneous_10"); }
        }
    }
}
