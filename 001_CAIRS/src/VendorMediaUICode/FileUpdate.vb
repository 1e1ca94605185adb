' Saves import-file records through WinController. Single DTOs are sent as a one-item DTOList
' update without UI, while DoUpdateInProcessing sets one status on every file of an invoice.
Imports Unique.DTO.Table.VendorInvoiceImportFile
Imports Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic
Imports Unique.Utilities

Namespace VendorMediaUICode
Public Class FileUpdate
    Public Shared Sub DoUpdate(ByVal [file] As DTOBasic)
        Dim ms As New ModelState("VendorInvoiceImportFile.UPDATE")
        Dim lstFiles = New List(Of DTOBasic)
        lstFiles.Add([file])
        ms.HashTable("DTOList") = lstFiles
        WinController.TransferControlNoUI(ms)
    End Sub

    ''' <summary>
    ''' Changes the caller's DTO in place before saving it.
    ''' </summary>
    Public Shared Sub DoUpdateWithNewStatus(ByVal [file] As DTOBasic, ByVal newStatus As Unique.DTO.Table.VendorInvoiceImportFile.Status)
        [file].Status = newStatus
        DoUpdate([file])
    End Sub

    ''' <summary>
    ''' Uses the blocking TransferControl rather than the no-UI call that DoUpdate uses.
    ''' </summary>
    Public Shared Sub DoUpdateInProcessing(ByVal VendorInvoiceGUID As Guid, ByVal newStatus As Status)
        Dim ms As New ModelState("VendorInvoiceImportFile.UPDATE.UpdateAllStatusOnInvoice")
        ms.HashTable("RelatedRecordGUID") = VendorInvoiceGUID
        ms.HashTable("StatusCode") = newStatus
        WinController.TransferControl(ms)
    End Sub
End Class
End Namespace
