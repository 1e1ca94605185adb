' StoredProcs.ActionClasses, the action classes whose names the vendor media import schema
' classes (VendorMediaImportProject, VendorMediaImportTemplateCallType,
' VendorMediaImportTemplateRowFilterAlternateMapping) add to their metadata's ActionClass list.
Namespace Schema
    Public NotInheritable Class StoredProcs
        Public Enum ActionClasses
            BillingAccount
            VendorInvoice
        End Enum
    End Class
End Namespace
