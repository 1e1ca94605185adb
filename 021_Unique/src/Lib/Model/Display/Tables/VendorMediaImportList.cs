/*
 * Maps a row of VendorMediaImportList, which holds an import's name, month, fiscal year, optional
 * exchange-rate Guid and default install date, together with the vendor's name and email address.
 * Setters store their value and then mark their column through MarkColumnModified. No key or
 * constructor is declared, so GUID and VendorGUID read Guid.Empty until set.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorMediaImportList")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportList : CairsDBRecord<VendorMediaImportList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _VendorGUID;
        [Column("VendorGUID")]
        public System.Guid VendorGUID
        {
            get { return _VendorGUID; }
            set { _VendorGUID = value; MarkColumnModified("VendorGUID"); }
        }

        private string _Import_Name;
        [Column("Import_Name")]
        public string Import_Name
        {
            get { return _Import_Name; }
            set { _Import_Name = value; MarkColumnModified("Import_Name"); }
        }

        private System.Guid? _ExchangeRateGUID;
        [Column("ExchangeRateGUID")]
        public System.Guid? ExchangeRateGUID
        {
            get { return _ExchangeRateGUID; }
            set { _ExchangeRateGUID = value; MarkColumnModified("ExchangeRateGUID"); }
        }

        /// <summary>
        /// Month is a byte with no range check, so any value from 0 to 255 is accepted, and an
        /// unset instance holds 0.
        /// </summary>
        private byte _Month;
        [Column("Month")]
        public byte Month
        {
            get { return _Month; }
            set { _Month = value; MarkColumnModified("Month"); }
        }

        /// <summary>
        /// Fiscal_Year is a string, not a number, so it is stored exactly as given and no
        /// arithmetic or range check applies.
        /// </summary>
        private string _Fiscal_Year;
        [Column("Fiscal_Year")]
        public string Fiscal_Year
        {
            get { return _Fiscal_Year; }
            set { _Fiscal_Year = value; MarkColumnModified("Fiscal_Year"); }
        }

        private System.DateTime? _Default_Install_Date;
        [Column("Default_Install_Date")]
        public System.DateTime? Default_Install_Date
        {
            get { return _Default_Install_Date; }
            set { _Default_Install_Date = value; MarkColumnModified("Default_Install_Date"); }
        }

        private string _Vendor_Name;
        [Column("Vendor_Name")]
        public string Vendor_Name
        {
            get { return _Vendor_Name; }
            set { _Vendor_Name = value; MarkColumnModified("Vendor_Name"); }
        }

        private string _Vendor_Email_Address;
        [Column("Vendor_Email_Address")]
        public string Vendor_Email_Address
        {
            get { return _Vendor_Email_Address; }
            set { _Vendor_Email_Address = value; MarkColumnModified("Vendor_Email_Address"); }
        }
    }
}
