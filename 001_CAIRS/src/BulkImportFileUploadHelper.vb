' Uploads bulk import data on a background worker while a progress form shows status and accepts
' cancellation. Source raises StartUpload and CancelUpload, which this helper handles;
' InitializeData must create Data before the first StartUpload. StartUpload copies the chosen
' template and keys from Source into Data and opens the progress form, then starts a
' BackgroundWorker. In the worker, report imports are sent once, and spreadsheet rows are sent in
' batches of mc_SendRowCount. Each send goes through a ModelState to the "BulkImportRecord.INSERT"
' action. IsCancelled is shared between the UI thread and the worker.
Imports System.ComponentModel
Imports System.Threading
Imports Unique.CAIRS.WPF
Imports Unique.DataFile.XLSX.Reader
Imports Unique.Utilities

Public Class BulkImportFileUploadHelper
    ''' <summary>
    ''' Created along with the helper, so the constructor's handlers attach to this instance;
    ''' StartUpload reads its template, report key, menu key and search text.
    ''' </summary>
    Public Property Source As New Framework.BulkImport.DataImportSourceHelper
    Public Property Data As Framework.BulkImport.BulkUploadData

    Public Sub New()
        ' CancelUpload detaches both handlers, so after Source cancels, a later StartUpload from
        ' the same Source no longer reaches this helper.
        AddHandler Source.StartUpload, AddressOf StartUpload
        AddHandler Source.CancelUpload, AddressOf CancelUpload
    End Sub

    Private Sub CancelUpload(sender As Object, e As EventArgs)
        Me.IsCancelled = True
        RemoveHandlers()
    End Sub

    Private Sub RemoveHandlers()
        RemoveHandler Source.StartUpload, AddressOf StartUpload
        RemoveHandler Source.CancelUpload, AddressOf CancelUpload
    End Sub

    Public Sub InitializeData(ByVal projectDTO As Unique.DTO.Table.BulkImportProject.DTOBasic)
        ' StartUpload dereferences Data, so this has to run first.
        Me.Data = Framework.BulkImport.BulkUploadData.StartNew(projectDTO, Me.Source)
    End Sub

    Public Event UploadCompleted(ByVal sender As Object, ByVal e As EventArgs)
    Private m_frmProgress As FrmCoreProgressNotification

    Private Sub StartUpload(ByVal sender As Object, ByVal e As EventArgs)
        Me.IsCancelled = False
        Me.Data.SetTemplate(Me.Source.ImportTemplate)
        Me.Data.ReportKey = Me.Source.ReportKey
        Me.Data.MenuKey = Me.Source.MenuKey
        Me.Data.SearchText = Me.Source.SearchText

        ' A new progress form is created for each upload; OnUploadCompleted disposes it only on
        ' success.
        m_frmProgress = New FrmCoreProgressNotification
        AddHandler m_frmProgress.RequestCancel, AddressOf UploadAsync_RequestCancel

        m_frmProgress.ShowProgress("Initializing upload process ...", True)

        Dim asyncWorker As New BackgroundWorker
        asyncWorker.WorkerReportsProgress = True
        AddHandler asyncWorker.DoWork, AddressOf UploadAsync_DoWork
        AddHandler asyncWorker.RunWorkerCompleted, AddressOf UploadAsync_RunWorkerCompleted
        AddHandler asyncWorker.ProgressChanged, AddressOf UploadAsync_ProgressChanged
        ' Data is passed as the worker argument, and DoWork reads it from e.Argument instead of
        ' the property.
        asyncWorker.RunWorkerAsync(Me.Data)
    End Sub

    Private Sub UploadAsync_ProgressChanged(sender As Object, e As ProgressChangedEventArgs)
        m_frmProgress.ShowProgress(e.UserState?.ToString)
    End Sub

    ''' <summary>
    ''' Runs on the worker thread, so UI updates go only through ReportProgress. A source that is
    ''' neither a report nor a file throws, and RunWorkerCompleted receives that exception as
    ''' e.Error.
    ''' </summary>
    Private Sub UploadAsync_DoWork(sender As Object, e As DoWorkEventArgs)
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        Dim importData As Unique.Framework.BulkImport.BulkUploadData = CType(e.Argument, Framework.BulkImport.BulkUploadData)
        If importData.IsFromReport Then
            worker.ReportProgress(0, "Importing data from report...  Please wait.")
            InsertRawData(importData)

        ElseIf importData.IsFromFile Then
            worker.ReportProgress(0, "Reading rows from file.")

            Dim rowCounter As Integer = 0
            Dim totalRowCount As Integer = 0
            ' rowCounter counts non-empty rows toward the next batch, header included;
            ' totalRowCount counts all non-empty rows read so far. Example with 250 data rows: the
            ' first batch sends at rowCounter 100 with 99 rows (rows 2 to 100), the next sends
            ' rows 101 to 200, and the final flush sends 201 to 251.
            Dim lstRows As New List(Of String)(mc_SendRowCount)
            Dim row As String
            Using reader = New XLSXReader(importData.FileName)
                reader.Open(importData.SheetNumber)
                While reader.NextRow
                    row = reader.ReadRow
                    If String.IsNullOrEmpty(row) Then

                        'Skip empty row
                    Else
                        rowCounter += 1
                        totalRowCount += 1
                        If totalRowCount = 1 Then
                            'Skip header row
                        Else
                            lstRows.Add(row)
                            ' Cancellation is checked only when a batch is full. Once it is set,
                            ' the worker returns without sending that batch or any later rows, and
                            ' RunWorkerCompleted then handles it like a normal finish.
                            If rowCounter = mc_SendRowCount Then
                                If Me.IsCancelled Then
                                    Exit Sub

                                Else
                                    rowCounter = 0
                                    InsertRawData(importData, lstRows, totalRowCount, worker)
                                    lstRows = New List(Of String)(mc_SendRowCount)
                                End If
                            End If
                        End If
                    End If
                End While
            End Using

            ' Sends the last partial batch. Cancellation is not checked here, so a cancel that
            ' comes after the final full batch still lets this remainder go.
            If lstRows.Count > 0 Then
                InsertRawData(importData, lstRows, totalRowCount, worker)
            End If

        Else
            Throw New System.ApplicationException("Undefined import source.  Unable to import phone data.")
        End If
    End Sub

    Private Const mc_SendRowCount As Integer = 100

    Private Sub InsertRawData(ByRef importData As Framework.BulkImport.BulkUploadData, ByVal lstRows As List(Of String), ByVal totalCount As Integer, ByVal worker As BackgroundWorker)
        ' The range counts back from totalCount, so 99 rows ending at row 100 are shown as
        ' "Uploading rows 2 to 100."
        worker.ReportProgress(0, String.Format("Uploading rows {0} to {1}.  ", totalCount - lstRows.Count + 1, totalCount) & importData.AddedProgressMessage)
        importData.Row = lstRows
        InsertRawData(importData)
    End Sub

    ''' <summary>
    ''' importData is passed through the ModelState hashtable and read back after the controller
    ''' call, so any object the action puts under "CustomDTOValue" replaces the caller's reference.
    ''' </summary>
    Private Sub InsertRawData(ByRef importData As Framework.BulkImport.BulkUploadData)
        Dim modInsert As New ModelState("BulkImportRecord.INSERT")
        modInsert.HashTable("CustomDTOValue") = importData
        WinController.TransferControlNoUI(modInsert)
        importData = CType(modInsert.HashTable("CustomDTOValue"), Framework.BulkImport.BulkUploadData)
    End Sub

    Private Sub UploadAsync_RequestCancel(ByVal sender As Object, ByVal e As EventArgs)
        Me.IsCancelled = True
    End Sub

    Private Sub UploadAsync_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        ' On error, the progress form stays open to show it, because OnUploadCompleted then gets
        ' False and does not close the form. UploadCompleted is raised either way.
        Dim wasError As Boolean = (e.Error IsNot Nothing)
        If wasError Then
            m_frmProgress.ShowError(e.Error)
        End If
        OnUploadCompleted(Not wasError)

        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        RemoveHandler worker.DoWork, AddressOf UploadAsync_DoWork
        RemoveHandler worker.RunWorkerCompleted, AddressOf UploadAsync_RunWorkerCompleted
        worker.Dispose()
    End Sub

    Private Sub OnUploadCompleted(ByVal closeProgressForm As Boolean)
        ' The null check lets this run safely when no progress form was created.
        If closeProgressForm AndAlso m_frmProgress IsNot Nothing Then
            m_frmProgress.EndProgress()
            ObjectHelper.DisposeExistingObject(m_frmProgress)
            m_frmProgress = Nothing
        End If
        RaiseEvent UploadCompleted(Me, EventArgs.Empty)
    End Sub

    Private m_isCancelled As Boolean

    ''' <summary>
    ''' Set from the UI thread (progress form cancel or Source.CancelUpload) and read by the worker
    ''' in DoWork; the barriers keep the worker from reading a stale False. StartUpload sets it
    ''' back to False for each new upload.
    ''' </summary>
    Public Property IsCancelled As Boolean
        Get
            IsCancelled = m_isCancelled
            Thread.MemoryBarrier()
        End Get
        Private Set(value As Boolean)
            Thread.MemoryBarrier()
            m_isCancelled = value
        End Set
    End Property
End Class
