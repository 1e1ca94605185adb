' Adds the files a user picks to a vendor invoice, pairing each file with import templates.
' Control runs as a chain: AddFilesFromInvoiceAsync asks for files and starts an asynchronous
' template load; LoadTemplateCompleted hands the result to MatchFilesToTemplates; that builds the
' records and starts an asynchronous insert; UpdateFilesCompleted ends the run. Each way out of
' this chain goes through OnAddFilesCompleted, which closes the progress form and raises
' AddFilesCompleted. The invoice GUID, file lists and progress form are fields shared between
' these steps.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema

Namespace VendorMediaUICode
Public Class AddFilesToInvoice

    Private m_helper As New VendorMediaHelper
    Private m_lstFiles As New List(Of VendorMediaHelper.ImportFileInfo)
    ''' <summary>
    ''' Filled in MatchFilesToTemplates with files that got no selected template; its count and
    ''' contents drive the options prompt.
    ''' </summary>
    Private m_lstUnmatchedFiles As New List(Of VendorMediaHelper.ImportFileInfo)

    Public Event AddFilesCompleted(sender As Object, e As EventArgs)
    Dim m_invoiceGuid As Guid
    ''' <summary>
    ''' Created only after files are chosen, so it can still be Nothing when the run ends early.
    ''' </summary>
    Dim m_frmProgress As FrmCoreProgressNotification
    Private m_templateHelper As VendorMediaHelper.TemplateTableHelper

    ''' <summary>
    ''' The Nothing check covers the early exit where no files were picked and no progress form
    ''' exists yet.
    ''' </summary>
    Private Sub OnAddFilesCompleted()
        If m_frmProgress IsNot Nothing Then
            m_frmProgress.EndProgress()
            Unique.Utilities.ObjectHelper.DisposeExistingObject(m_frmProgress)
            m_frmProgress = Nothing
        End If

        RaiseEvent AddFilesCompleted(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Returns as soon as the template load starts; callers learn the run has finished only through
    ''' the AddFilesCompleted event.
    ''' </summary>
    Public Sub AddFilesFromInvoiceAsync(invoiceGuid As Guid, vendorGuid As Guid)
        m_invoiceGuid = invoiceGuid

        Dim lstFiles = SelectImportFiles()
        If Not lstFiles.Any Then
            'Exit If no files selected
            OnAddFilesCompleted()
            Return
        End If

        m_lstFiles = m_helper.GetFileList(lstFiles.ToArray, True)

        m_frmProgress = New FrmCoreProgressNotification
        m_frmProgress.ShowProgress("Loading import templates.")
        Dim state As New Unique.Utilities.ModelState("VendorMediaImportTemplate.LIST")
        ' With a vendor given, the OR group asks for templates whose VendorGUID equals that vendor
        ' or IS NULL, so vendor-specific and vendor-less templates both load; with Guid.Empty no
        ' filter is set.
        If vendorGuid <> Guid.Empty Then
            Dim group As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.OR)
            Dim templateVendorColName As String = VendorMediaImportTemplate.Fields.VendorGUID.ToString
            group.AddItemToSearch(New Unique.Utilities.Search.Item(templateVendorColName, "=", vendorGuid, Data.DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
            group.AddItemToSearch(New Unique.Utilities.Search.Item(templateVendorColName, " IS ", DBNull.Value, Data.DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
            state.HashTable("SearchController_SearchGroup") = group
        End If
        WinController.TransferControlAsync(state, AddressOf LoadTemplateCompleted)
    End Sub


    Private Sub LoadTemplateCompleted(ByVal sender As Object, ByVal e As Unique.Utilities.ModelState)
        ' A failed template load shows the error and ends the run without matching any files.
        If e.Exception IsNot Nothing Then
            DisplayMessage.ShowErrorForm(Nothing, e.Exception, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            OnAddFilesCompleted()
        Else
            Try
                MatchFilesToTemplates(e)

            Catch ex As Exception
                DisplayMessage.ShowErrorForm(Nothing, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
                OnAddFilesCompleted()
            End Try
        End If


    End Sub

    Private Sub MatchFilesToTemplates(ByVal e As Unique.Utilities.ModelState)
        m_frmProgress.ShowProgress("Finding matching template.")
        Dim templateHelper As New VendorMediaHelper.TemplateTableHelper(e)
        Dim lstInvoiceImportFiles As New List(Of Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic)

        Dim hasExceptionMatchingTemplates As Boolean = False

        ' For each file, the user chooses among the templates found for it; files with no choice
        ' go to the unmatched list.
        For Each importfile In m_lstFiles
            Dim lstTemplates = m_helper.FindAllMatchingTemplates(importfile, templateHelper)
            Dim lstSelectedTemplates = FrmMultipleTemplateSelection.ShowSelectTemplate(lstTemplates, importfile)
            ' A Nothing or empty selection counts the same: the file is unmatched.
            If lstSelectedTemplates Is Nothing OrElse
                    Not lstSelectedTemplates.Any Then
                m_lstUnmatchedFiles.Add(importfile)

                ' A null list indicates no template could be matched by opening the file.
                ' This is an indication that there is either no matching template, or an error occurred and OpenFile should be run.
                If lstTemplates.Any Then
                    hasExceptionMatchingTemplates = True
                    Exit For
                End If
            Else
                For Each template In lstSelectedTemplates
                    ' One record is made per selected template, so a file with two chosen
                    ' templates yields two records.
                    lstInvoiceImportFiles.Add(CreateAddFileDTO(importfile.FullPathAndName, template.GUID))
                Next
            End If
        Next

        FrmMultipleTemplateSelection.SelectionsComplete()

        If m_lstUnmatchedFiles.Any Then
            Using frmOptions As New FrmOptionSet
                Dim selectOption As String

                If hasExceptionMatchingTemplates Then
                    selectOption = "Cancel Add"
                Else
                    ' For example, 3 unmatched files give the title "3 files did not have a
                    ' matching template or no matching template was selected.".
                    frmOptions.Text = m_lstUnmatchedFiles.Count.ToString & " files did not have a matching template or no matching template was selected."

                    Dim lstOptions = {"Cancel Add", "Skip Unmatched Files", "Add Unmatched files"}
                    selectOption = frmOptions.ShowSelectOption(Nothing, lstOptions)
                End If

                ' Options are matched by their exact label text; any answer other than the two
                ' checked here, including "Skip Unmatched Files", takes the skip branch.
                If selectOption = "Cancel Add" Then
                    OnAddFilesCompleted()
                    Return
                ElseIf selectOption = "Add Unmatched files" Then
                    ' Add import files with no templates selected
                    ' File helper will discover template during first processing
                    For Each importfile In m_lstUnmatchedFiles
                        ' Guid.Empty makes CreateAddFileDTO leave the template GUID unset.
                        lstInvoiceImportFiles.Add(CreateAddFileDTO(importfile.FullPathAndName, Guid.Empty))
                    Next
                Else
                    ' Skip importing unmatched files
                    ' Files will prompt for try match again on process
                End If

            End Using
        End If

        m_frmProgress.ShowProgress("Saving import file references.")
        ' Reached even when every file was skipped, in which case the list sent is empty.
        Dim state As New Unique.Utilities.ModelState("VendorInvoiceImportFile.INSERT.FromServer")
        state.HashTable("DTOList") = lstInvoiceImportFiles
        WinController.TransferControlAsync(state, AddressOf UpdateFilesCompleted)
    End Sub

    ''' <summary>
    ''' Each record gets a new GUID, the invoice GUID stored by AddFilesFromInvoiceAsync, the folder
    ''' and file name split from the full path, and status 0; for "C:\in\a.csv" FileName is "a.csv".
    ''' </summary>
    Private Function CreateAddFileDTO(filePathAndName As String, templateGuid As Guid) As Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic
        Dim addfileDTO As New Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic
        addfileDTO.GUID = Guid.NewGuid
        addfileDTO.VendorInvoiceGUID = m_invoiceGuid
        addfileDTO.LocalFilePath = Unique.Utilities.FileHelperFunctions.GetPathFromFullPathAndFile(filePathAndName)
        addfileDTO.FileName = System.IO.Path.GetFileName(filePathAndName)
        If templateGuid <> Guid.Empty Then addfileDTO.VendorMediaImportTemplateGUID = templateGuid
        addfileDTO.Status = CByte(0)
        Return addfileDTO
    End Function

    Private Sub UpdateFilesCompleted(ByVal sender As Object, ByVal e As Unique.Utilities.ModelState)
        ' Warnings are shown first and any exception after; completion is signalled in both cases.
        WinController.ShowWarningFromModelStateIfAny(e, Nothing)
        If e.Exception IsNot Nothing Then
            DisplayMessage.ShowErrorForm(Nothing, e.Exception, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End If
        OnAddFilesCompleted()
    End Sub

    ''' <summary>
    ''' Returns an empty list when the dialog is not confirmed with OK, which the caller treats as
    ''' nothing to add.
    ''' </summary>
    Private Function SelectImportFiles() As List(Of String)
        Dim lst As New List(Of String)
        Using DlgFiles As New OpenFileDialog
            DlgFiles.CheckFileExists = True
            DlgFiles.Multiselect = True
            DlgFiles.Title = "Select file or files to import"
            DlgFiles.Filter = "Standard Import Files (*.txt, *.csv, *.xlsx)|*.txt;*.csv;*.xlsx|Text Files (*.txt)|*.txt|Comma Separated Values file (*.csv)|*.csv|Microsoft Excel file (*.xlsx)|*.xlsx|All Files (*.*)|*.*"
            If DlgFiles.ShowDialog = Windows.Forms.DialogResult.OK Then

                For Each SingleFile In DlgFiles.FileNames

                    lst.Add(SingleFile)
                Next
            End If
        End Using
        Return lst
    End Function

End Class
End Namespace
