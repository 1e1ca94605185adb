/*
 * Maps one row of the table named VendorInvoiceCallDetailSingle, using the same field-plus-setter
 * pattern as VendorInvoiceCallDetail: each setter stores its value and then passes the column name
 * to MarkColumnModified, even when the value has not changed. Compared with
 * VendorInvoiceCallDetail, rows here carry VendorInvoiceFileGUID and a separate Call_Time. They
 * have no invoice number, invoice date, vendor name or customer number. Call_Date is nullable
 * here, while it is non-nullable there.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Field-based serializers such as BinaryFormatter restore the private backing fields directly.
    /// As a result, no setter runs, and no MarkColumnModified call happens, while a serialized copy
    /// is rebuilt.
    /// </summary>
    [Serializable]
    [TableName("VendorInvoiceCallDetailSingle")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceCallDetailSingle : CairsDBRecord<VendorInvoiceCallDetailSingle>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// VendorInvoiceFileGUID is a non-nullable Guid, so an unset link is Guid.Empty rather than
        /// null. A check for a missing link has to compare against Guid.Empty.
        /// </summary>
        private System.Guid _VendorInvoiceFileGUID;
        [Column("VendorInvoiceFileGUID")]
        public System.Guid VendorInvoiceFileGUID
        {
            get { return _VendorInvoiceFileGUID; }
            set { _VendorInvoiceFileGUID = value; MarkColumnModified("VendorInvoiceFileGUID"); }
        }

        /// <summary>
        /// Call_Date and Call_Time are two independent nullable columns, so either may be null
        /// while the other is set. Code that reads them must check HasValue on each one separately.
        /// </summary>
        private System.DateTime? _Call_Date;
        [Column("Call_Date")]
        public System.DateTime? Call_Date
        {
            get { return _Call_Date; }
            set { _Call_Date = value; MarkColumnModified("Call_Date"); }
        }

        private System.DateTime? _Call_Time;
        [Column("Call_Time")]
        public System.DateTime? Call_Time
        {
            get { return _Call_Time; }
            set { _Call_Time = value; MarkColumnModified("Call_Time"); }
        }

        private string _Call_Type;
        [Column("Call_Type")]
        public string Call_Type
        {
            get { return _Call_Type; }
            set { _Call_Type = value; MarkColumnModified("Call_Type"); }
        }

        private string _Extension;
        [Column("Extension")]
        public string Extension
        {
            get { return _Extension; }
            set { _Extension = value; MarkColumnModified("Extension"); }
        }

        private string _Commercial_Number;
        [Column("Commercial_Number")]
        public string Commercial_Number
        {
            get { return _Commercial_Number; }
            set { _Commercial_Number = value; MarkColumnModified("Commercial_Number"); }
        }

        private string _Called_Number;
        [Column("Called_Number")]
        public string Called_Number
        {
            get { return _Called_Number; }
            set { _Called_Number = value; MarkColumnModified("Called_Number"); }
        }

        /// <summary>
        /// An unset Cost reads as 0, which cannot be told apart from a real zero cost.
        /// Foreign_Currency, being nullable, does distinguish an unset value (null) from 0.
        /// </summary>
        private decimal _Cost;
        [Column("Cost")]
        public decimal Cost
        {
            get { return _Cost; }
            set { _Cost = value; MarkColumnModified("Cost"); }
        }

        private decimal? _Foreign_Currency;
        [Column("Foreign_Currency")]
        public decimal? Foreign_Currency
        {
            get { return _Foreign_Currency; }
            set { _Foreign_Currency = value; MarkColumnModified("Foreign_Currency"); }
        }

        /// <summary>
        /// Minutes is stored as text, so sorting or summing it requires parsing first; compared as
        /// strings, "10" sorts before "9".
        /// </summary>
        private string _Minutes;
        [Column("Minutes")]
        public string Minutes
        {
            get { return _Minutes; }
            set { _Minutes = value; MarkColumnModified("Minutes"); }
        }

        private string _City;
        [Column("City")]
        public string City
        {
            get { return _City; }
            set { _City = value; MarkColumnModified("City"); }
        }

        private string _State;
        [Column("State")]
        public string State
        {
            get { return _State; }
            set { _State = value; MarkColumnModified("State"); }
        }

        private string _Country;
        [Column("Country")]
        public string Country
        {
            get { return _Country; }
            set { _Country = value; MarkColumnModified("Country"); }
        }

        /// <summary>
        /// File_Name and VendorInvoiceFileGUID are set independently, and no setter keeps them
        /// consistent with each other.
        /// </summary>
        private string _File_Name;
        [Column("File_Name")]
        public string File_Name
        {
            get { return _File_Name; }
            set { _File_Name = value; MarkColumnModified("File_Name"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        /// <summary>
        /// Either billing date may be null, and the class sets no ordering rule between
        /// Bill_From_Date and Bill_To_Date.
        /// </summary>
        private System.DateTime? _Bill_From_Date;
        [Column("Bill_From_Date")]
        public System.DateTime? Bill_From_Date
        {
            get { return _Bill_From_Date; }
            set { _Bill_From_Date = value; MarkColumnModified("Bill_From_Date"); }
        }

        private System.DateTime? _Bill_To_Date;
        [Column("Bill_To_Date")]
        public System.DateTime? Bill_To_Date
        {
            get { return _Bill_To_Date; }
            set { _Bill_To_Date = value; MarkColumnModified("Bill_To_Date"); }
        }

        /// <summary>
        /// The funding columns are free strings, and their setters neither trim nor validate them.
        /// </summary>
        private string _Funded_Program;
        [Column("Funded_Program")]
        public string Funded_Program
        {
            get { return _Funded_Program; }
            set { _Funded_Program = value; MarkColumnModified("Funded_Program"); }
        }

        private string _Funds_Center;
        [Column("Funds_Center")]
        public string Funds_Center
        {
            get { return _Funds_Center; }
            set { _Funds_Center = value; MarkColumnModified("Funds_Center"); }
        }

        private string _Fund;
        [Column("Fund")]
        public string Fund
        {
            get { return _Fund; }
            set { _Fund = value; MarkColumnModified("Fund"); }
        }

        private string _Functional_Area;
        [Column("Functional_Area")]
        public string Functional_Area
        {
            get { return _Functional_Area; }
            set { _Functional_Area = value; MarkColumnModified("Functional_Area"); }
        }

        private string _Additional_Fund_Information;
        [Column("Additional_Fund_Information")]
        public string Additional_Fund_Information
        {
            get { return _Additional_Fund_Information; }
            set { _Additional_Fund_Information = value; MarkColumnModified("Additional_Fund_Information"); }
        }
    }
}
