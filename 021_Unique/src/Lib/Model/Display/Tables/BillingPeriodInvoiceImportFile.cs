/*
 * Maps one row of the BillingPeriodInvoiceImportFile table to an object. The class attributes name
 * the table and declare GUID as the key. Each property wraps a private field and carries a Column
 * attribute with its column name. Every setter stores the value and then passes that column name
 * to MarkColumnModified from CairsDBRecord. It does this even when the new value equals the old
 * one, and it never checks or converts the input.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingPeriodInvoiceImportFile")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingPeriodInvoiceImportFile : CairsDBRecord<BillingPeriodInvoiceImportFile>
    {
        /// <summary>
        /// The key is declared with AutoIncrement = false, so no database-generated value is
        /// expected, and the constructor draws a new Guid instead. Because it assigns through the
        /// GUID setter rather than the field, a freshly built instance already has GUID passed to
        /// MarkColumnModified. Assigning a loaded key later simply replaces the generated one.
        /// </summary>
        public BillingPeriodInvoiceImportFile()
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

        /// <summary>
        /// This reference is a non-nullable Guid, so it can never be null on this object. Unlike
        /// GUID, no constructor assigns it, so it keeps its default until a caller sets it.
        /// </summary>
        private System.Guid _BillingPeriodVendorInvoiceGUID;
        [Column("BillingPeriodVendorInvoiceGUID")]
        public System.Guid BillingPeriodVendorInvoiceGUID
        {
            get { return _BillingPeriodVendorInvoiceGUID; }
            set { _BillingPeriodVendorInvoiceGUID = value; MarkColumnModified("BillingPeriodVendorInvoiceGUID"); }
        }

        private string _Local_File_Path;
        [Column("Local_File_Path")]
        public string Local_File_Path
        {
            get { return _Local_File_Path; }
            set { _Local_File_Path = value; MarkColumnModified("Local_File_Path"); }
        }

        private string _File_Name;
        [Column("File_Name")]
        public string File_Name
        {
            get { return _File_Name; }
            set { _File_Name = value; MarkColumnModified("File_Name"); }
        }

        /// <summary>
        /// The template reference is nullable, so null is a legal state here. Template_Name below
        /// is stored separately, and nothing in the class keeps the name and the GUID in step.
        /// </summary>
        private System.Guid? _VendorMediaImportTemplateGUID;
        [Column("VendorMediaImportTemplateGUID")]
        public System.Guid? VendorMediaImportTemplateGUID
        {
            get { return _VendorMediaImportTemplateGUID; }
            set { _VendorMediaImportTemplateGUID = value; MarkColumnModified("VendorMediaImportTemplateGUID"); }
        }

        private string _Template_Name;
        [Column("Template_Name")]
        public string Template_Name
        {
            get { return _Template_Name; }
            set { _Template_Name = value; MarkColumnModified("Template_Name"); }
        }

        /// <summary>
        /// Import_Date is nullable, so an instance that has never been imported can hold null
        /// rather than DateTime.MinValue.
        /// </summary>
        private System.DateTime? _Import_Date;
        [Column("Import_Date")]
        public System.DateTime? Import_Date
        {
            get { return _Import_Date; }
            set { _Import_Date = value; MarkColumnModified("Import_Date"); }
        }

        /// <summary>
        /// The three counts are nullable ints, so null stays distinct from zero. The class does not
        /// check that they agree with each other; for example, upload 10, import 8 and fail 5 would
        /// be accepted as given.
        /// </summary>
        private int? _Record_Upload_Count;
        [Column("Record_Upload_Count")]
        public int? Record_Upload_Count
        {
            get { return _Record_Upload_Count; }
            set { _Record_Upload_Count = value; MarkColumnModified("Record_Upload_Count"); }
        }

        private int? _Record_Import_Count;
        [Column("Record_Import_Count")]
        public int? Record_Import_Count
        {
            get { return _Record_Import_Count; }
            set { _Record_Import_Count = value; MarkColumnModified("Record_Import_Count"); }
        }

        private int? _Import_Fail_Count;
        [Column("Import_Fail_Count")]
        public int? Import_Fail_Count
        {
            get { return _Import_Fail_Count; }
            set { _Import_Fail_Count = value; MarkColumnModified("Import_Fail_Count"); }
        }

        /// <summary>
        /// These are nullable decimals, so exact base-10 amounts such as 1234.56 are kept without
        /// binary rounding. The base and foreign-currency estimates are set independently, and
        /// neither is computed from the other here.
        /// </summary>
        private decimal? _Estimated_Total_Cost;
        [Column("Estimated_Total_Cost")]
        public decimal? Estimated_Total_Cost
        {
            get { return _Estimated_Total_Cost; }
            set { _Estimated_Total_Cost = value; MarkColumnModified("Estimated_Total_Cost"); }
        }

        private decimal? _Estimated_Foreign_Currency_Total_Cost;
        [Column("Estimated_Foreign_Currency_Total_Cost")]
        public decimal? Estimated_Foreign_Currency_Total_Cost
        {
            get { return _Estimated_Foreign_Currency_Total_Cost; }
            set { _Estimated_Foreign_Currency_Total_Cost = value; MarkColumnModified("Estimated_Foreign_Currency_Total_Cost"); }
        }

        /// <summary>
        /// A plain bool, so a new instance reports false until it is set. Assigning false
        /// explicitly still reports the column to MarkColumnModified.
        /// </summary>
        private bool _Uploaded_Import_File;
        [Column("Uploaded_Import_File")]
        public bool Uploaded_Import_File
        {
            get { return _Uploaded_Import_File; }
            set { _Uploaded_Import_File = value; MarkColumnModified("Uploaded_Import_File"); }
        }

        /// <summary>
        /// A string column with no length or format check in the setter; null is accepted like any
        /// other value.
        /// </summary>
        private string _Vendor_Invoice_Raw_File;
        [Column("Vendor_Invoice_Raw_File")]
        public string Vendor_Invoice_Raw_File
        {
            get { return _Vendor_Invoice_Raw_File; }
            set { _Vendor_Invoice_Raw_File = value; MarkColumnModified("Vendor_Invoice_Raw_File"); }
        }
    }
}
