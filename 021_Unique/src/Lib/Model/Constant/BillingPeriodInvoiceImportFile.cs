namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Imported Files
    /// </summary>    
    public static class BillingPeriodInvoiceImportFile
    {
        /// <summary>
        /// Database Table name
        /// </summary>
        public const string TableName = "BillingPeriodInvoiceImportFile";

        /// <summary>
        /// Database Table field list
        /// </summary>
        public static readonly string[] Fields = {
            /* 0*/ Field.GUID,
            /* 1*/ Field.BillingPeriodVendorInvoiceGUID,
            /* 2*/ Field.Local_File_Path,
            /* 3*/ Field.File_Name,
            /* 4*/ Field.VendorMediaImportTemplateGUID,
            /* 5*/ Field.Template_Name,
            /* 6*/ Field.Import_Date,
            /* 7*/ Field.Record_Upload_Count,
            /* 8*/ Field.Record_Import_Count,
            /* 9*/ Field.Import_Fail_Count,
            /* 10*/ Field.Estimated_Total_Cost,
            /* 11*/ Field.Estimated_Foreign_Currency_Total_Cost,
            /* 12*/ Field.Uploaded_Import_File,
            /* 13*/ Field.Vendor_Invoice_Raw_File
        };
        /// <summary>
        /// Fields name
        /// </summary>
        public static class Field
        {
            /// <summary>
            /// guid
            /// </summary>
            public const string GUID = "GUID";
            /// <summary>
            /// vendorinvoiceguid
            /// </summary>
            public const string BillingPeriodVendorInvoiceGUID = "BillingPeriodVendorInvoiceGUID";
            /// <summary>
            /// localfile
            /// </summary>
            public const string Local_File_Path = "Local_File_Path";
            /// <summary>
            /// filename
            /// </summary>
            public const string File_Name = "File_Name";
            /// <summary>
            /// vendormediaimporttemplateguid
            /// </summary>
            public const string VendorMediaImportTemplateGUID = "VendorMediaImportTemplateGUID";
            /// <summary>
            /// template
            /// </summary>
            public const string Template_Name = "Template_Name";
            /// <summary>
            /// datapullrunningdate
            /// </summary>
            public const string Import_Date = "Import_Date";
            /// <summary>
            /// total_records
            /// </summary>
            public const string Record_Upload_Count = "Record_Upload_Count";
            /// <summary>
            /// totaltransferred
            /// </summary>
            public const string Record_Import_Count = "Record_Import_Count";
            /// <summary>
            /// totalskipped
            /// </summary>
            public const string Import_Fail_Count = "Import_Fail_Count";
            /// <summary>
            /// import_estimated_total_cost
            /// </summary>
            public const string Estimated_Total_Cost = "Estimated_Total_Cost";
            /// <summary>
            /// import_estimated_original_total_cost
            /// </summary>
            public const string Estimated_Foreign_Currency_Total_Cost = "Estimated_Foreign_Currency_Total_Cost";
            /// <summary>
            /// importfile
            /// </summary>
            public const string Uploaded_Import_File = "Uploaded_Import_File";
            /// <summary>
            /// mediaimportedfile
            /// </summary>
            public const string Vendor_Invoice_Raw_File = "Vendor_Invoice_Raw_File";
        }
    }
}
