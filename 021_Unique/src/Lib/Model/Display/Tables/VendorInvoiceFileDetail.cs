/*
 * Maps one row of the table named VendorInvoiceFileDetail, describing one invoice file. A row
 * holds its VendorInvoiceImportFileGUID link, invoice number and date, local path and file name,
 * template name, status, row counts, estimated totals and import date. Each setter stores the
 * value in its private field and then passes the column name to MarkColumnModified. Apart from the
 * GUIDs, Invoice_Number, Invoice_Date and the path, name and template strings, every column is
 * nullable, so a row may exist before its import results are filled in.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorInvoiceFileDetail")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceFileDetail : CairsDBRecord<VendorInvoiceFileDetail>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _VendorInvoiceImportFileGUID;
        [Column("VendorInvoiceImportFileGUID")]
        public System.Guid VendorInvoiceImportFileGUID
        {
            get { return _VendorInvoiceImportFileGUID; }
            set { _VendorInvoiceImportFileGUID = value; MarkColumnModified("VendorInvoiceImportFileGUID"); }
        }

        private string _Invoice_Number;
        [Column("Invoice_Number")]
        public string Invoice_Number
        {
            get { return _Invoice_Number; }
            set { _Invoice_Number = value; MarkColumnModified("Invoice_Number"); }
        }

        private System.DateTime _Invoice_Date;
        [Column("Invoice_Date")]
        public System.DateTime Invoice_Date
        {
            get { return _Invoice_Date; }
            set { _Invoice_Date = value; MarkColumnModified("Invoice_Date"); }
        }

        /// <summary>
        /// Billing_Run_Creation_Date is nullable and stays null until it is assigned.
        /// </summary>
        private System.DateTime? _Billing_Run_Creation_Date;
        [Column("Billing_Run_Creation_Date")]
        public System.DateTime? Billing_Run_Creation_Date
        {
            get { return _Billing_Run_Creation_Date; }
            set { _Billing_Run_Creation_Date = value; MarkColumnModified("Billing_Run_Creation_Date"); }
        }

        /// <summary>
        /// Local_File_Path and File_Name are separate columns, and nothing here derives one from
        /// the other, for example through Path.GetFileName.
        /// </summary>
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

        private string _Template_Name;
        [Column("Template_Name")]
        public string Template_Name
        {
            get { return _Template_Name; }
            set { _Template_Name = value; MarkColumnModified("Template_Name"); }
        }

        /// <summary>
        /// Status is a nullable int with no named values defined in this class, so callers compare
        /// raw numbers. A null status is distinct from every number.
        /// </summary>
        private int? _Status;
        [Column("Status")]
        public int? Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        /// <summary>
        /// The three counts are set independently, no setter derives one from another, and any of
        /// them may be null. For example, with 8 and null, Record_Import_Count + Import_Fail_Count
        /// gives null, while adding GetValueOrDefault on each gives 8.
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
        /// The estimated totals in the two currencies are stored independently, either one may be
        /// null, and neither is computed from the other here.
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
        /// Import_Date is nullable and reads as null until it is assigned.
        /// </summary>
        private System.DateTime? _Import_Date;
        [Column("Import_Date")]
        public System.DateTime? Import_Date
        {
            get { return _Import_Date; }
            set { _Import_Date = value; MarkColumnModified("Import_Date"); }
        }
    }
}
