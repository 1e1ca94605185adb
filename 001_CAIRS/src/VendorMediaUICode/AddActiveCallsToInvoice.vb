' Builds an import-file record for an invoice from calls already in the database rather than from
' an uploaded file. GetActiveCallData shows a filter dialog and then asks the server
' asynchronously to count the matching active calls. LoadActiveCallsCompleted passes that result
' to SaveActiveCallRequest, which inserts one file record and then, asynchronously, its filters.
' The invoice GUID and the progress form are kept in fields across these callbacks. A cancel, an
' error or the final insert each end in OnAddActiveCallsCompleted, which closes the progress form
' and raises AddActiveCallsCompleted.
Imports Unique.CAIRS.Common.VendorMediaHelper
Imports Unique.Base.Core.Enumerations
Imports Unique.CAIRS
Imports ModelState = Unique.Utilities.ModelState

Namespace VendorMediaUICode
Public Class AddActiveCallsToInvoice
    Private m_helper As New Common.VendorMediaHelper
    Private m_lstFiles As New List(Of ImportFileInfo)
    Private m_lstUnmatchedFiles As New List(Of ImportFileInfo)

    ''' <summary>
    ''' Raised when the operation has ended, whether by cancel, error or success, so callers can
    ''' refresh.
    ''' </summary>
    Public Event AddActiveCallsCompleted(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Set at the start of GetActiveCallData and read later by CreateAddActiveCallsDTO, after the
    ''' async count returns.
    ''' </summary>
    Private m_invoiceGuid As Guid
    ''' <summary>
    ''' Created only after the filter dialog closes, so it is still Nothing on cancel;
    ''' OnAddActiveCallsCompleted checks for that before closing it.
    ''' </summary>
    Private m_frmProgress As FrmCoreProgressNotification
    Private m_templateHelper As TemplateTableHelper

    Private Sub OnAddActiveCallsCompleted()
        ' The progress form is closed before the event is raised, so it does not stay open after a
        ' cancel or a failure.
        If m_frmProgress IsNot Nothing Then
            m_frmProgress.EndProgress()
            Unique.Utilities.ObjectHelper.DisposeExistingObject(m_frmProgress)
            m_frmProgress = Nothing
        End If
        RaiseEvent AddActiveCallsCompleted(Me, EventArgs.Empty)
    End Sub

    Public Sub GetActiveCallData(invoiceGuid As Guid, vmifGUID As Guid, filterStart As Date, filterEnd As Date)
        m_invoiceGuid = invoiceGuid
        Dim startDateTimeSelected, endDateTimeSelected As Date
        Dim siteCollection As List(Of Guid)
        Dim switchCollection As List(Of Guid)
        Dim callTypeCollection As List(Of Guid)
        ' The Using block disposes the filter dialog before the progress form appears, and on
        ' cancel nothing is sent to the server.
        Using frmFilter = New FrmCallFilter("Select filters for import")
            Dim selectedFilters As FrmCallFilter.SelectedRange = frmFilter.LoadAndShowForm(vmifGUID, filterStart, filterEnd)
            If selectedFilters.Cancelled Then
                OnAddActiveCallsCompleted()
                Exit Sub
            Else
                startDateTimeSelected = selectedFilters.StartDateTimeSelected
                endDateTimeSelected = selectedFilters.EndDateTimeSelected
                siteCollection = selectedFilters.SiteCollection
                switchCollection = selectedFilters.SwitchCollection
                callTypeCollection = selectedFilters.CallTypeCollection
            End If
        End Using
        m_frmProgress = New FrmCoreProgressNotification
        m_frmProgress.ShowProgress("Counting active calls")
        ' SaveActiveCallRequest and CreateAddActiveCallsDTO read these keys back from the state
        ' passed to LoadActiveCallsCompleted, so they must be present there.
        Dim ms As New ModelState("VendorMediaImportTemplate.LIST.CountActiveCalls")
        ms.HashTable("FromDate") = startDateTimeSelected
        ms.HashTable("ToDate") = endDateTimeSelected
        ms.HashTable("Site Collection") = siteCollection
        ms.HashTable("Switch Collection") = switchCollection
        ms.HashTable("Call Type Collection") = callTypeCollection

        ' Returns at once, and the work continues in LoadActiveCallsCompleted.
        WinController.TransferControlAsync(ms, AddressOf LoadActiveCallsCompleted)
    End Sub

    Private Sub LoadActiveCallsCompleted(sender As Object, e As ModelState)
        If e.Exception IsNot Nothing Then
            DisplayMessage.ShowErrorForm(Nothing, e.Exception)
            OnAddActiveCallsCompleted()
        Else
            ' Exceptions from the synchronous file insert in SaveActiveCallRequest are caught
            ' here. Without this, the progress form would stay open and the completed event would
            ' never fire.
            Try
                SaveActiveCallRequest(e)
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(Nothing, ex)
                OnAddActiveCallsCompleted()
            End Try
        End If
    End Sub

    Private Sub SaveActiveCallRequest(e As ModelState)
        Dim lstFiles As New List(Of DTO.Table.VendorInvoiceImportFile.DTOBasic)
        lstFiles.Add(CreateAddActiveCallsDTO(e))

        m_frmProgress.ShowProgress("Saving active calls import request")
        Dim ms As New ModelState("VendorInvoiceImportFile.INSERT.FromServer")
        ms.HashTable("DTOList") = lstFiles
        ' Runs synchronously so the file row exists before its filters, which refer to
        ' lstFiles(0).GUID, are inserted.
        WinController.TransferControl(ms)
        m_frmProgress.ShowProgress("Saving active calls import request filters")
        Dim msAssociatedFilters As New ModelState("VendorInvoiceImportFileAssociatedFilters.INSERT.FromServer")
        msAssociatedFilters.HashTable("GUID") = lstFiles(0).GUID
        msAssociatedFilters.HashTable("Site Collection") = e.HashTable("Site Collection")
        msAssociatedFilters.HashTable("Switch Collection") = e.HashTable("Switch Collection")
        msAssociatedFilters.HashTable("Call Type Collection") = e.HashTable("Call Type Collection")
        ' UpdateFilesCompleted handles completion of this insert, including any errors.
        WinController.TransferControlAsync(msAssociatedFilters, AddressOf UpdateFilesCompleted)
    End Sub

    Private Function CreateAddActiveCallsDTO(e As ModelState) As DTO.Table.VendorInvoiceImportFile.DTOBasic
        ' The count comes from the server's result, and the dates are those chosen in the filter
        ' dialog.
        Dim countActiveCalls As Integer = CInt(e.HashTable("Count"))
        Dim startDateTime As Date = CDate(e.HashTable("FromDate"))
        Dim endDateTime As Date = CDate(e.HashTable("ToDate"))

        Dim newFileDTO As New DTO.Table.VendorInvoiceImportFile.DTOBasic
        newFileDTO.GUID = Guid.NewGuid
        newFileDTO.VendorInvoiceGUID = m_invoiceGuid
        newFileDTO.LocalFilePath = "From Database"
        ' The name is the two dates in the current culture's short-date format joined by a hyphen,
        ' with no time part.
        newFileDTO.FileName = startDateTime.ToShortDateString & "-" & endDateTime.ToShortDateString
        newFileDTO.RecordUploadCount = countActiveCalls
        ' Status 0 is the value that FilterRemoveFilesNotStarted skips, so rolling back a whole
        ' table leaves this record out while its status stays 0.
        newFileDTO.Status = CByte(0)
        Return newFileDTO
    End Function

    Private Sub UpdateFilesCompleted(sender As Object, e As ModelState)
        ' Warnings are shown even when the insert succeeded, an exception is reported separately,
        ' and the operation ends in either case.
        WinController.ShowWarningFromModelStateIfAny(e)
        If e.Exception IsNot Nothing Then
            DisplayMessage.ShowErrorForm(Nothing, e.Exception)
        End If
        OnAddActiveCallsCompleted()
    End Sub
End Class
End Namespace
