' The Fields / AdditionalFields enums that the classes of BillingPeriodInvoiceImportFile.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class BillingPeriodInvoiceImportFile
        Public Enum Fields
            Estimated_Total_Cost
            Estimated_Foreign_Currency_Total_Cost
            GUID
            BillingPeriodVendorInvoiceGUID
            Local_File_Path
            File_Name
            VendorMediaImportTemplateGUID
            Template_Name
            Import_Date
            Record_Upload_Count
            Record_Import_Count
            Import_Fail_Count
            Uploaded_Import_File
            Vendor_Invoice_Raw_File
        End Enum
    End Class
End Namespace
