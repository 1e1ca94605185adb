' Shows a switch report in a read-only detail form by requesting it asynchronously, showing its
' bytes as ASCII text, then parsing it on a BackgroundWorker and binding the resulting table to a
' grid. LoadDataAsync starts the chain, LoadRawDataComplete decodes the returned report and calls
' ParseDataAsync, and the worker's parser events write into shared progress fields. While parsing,
' the warning list shows only a single progress item. When the worker completes, it shows that
' item plus every parser message. SetLoadException routes loading messages and errors to both the
' warning list and the grid.
Imports Unique.Utilities
Imports Unique.Cairs
Imports Unique.Cairs.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.SwitchSync.Parser
Imports Unique.CoreBase.Root.Interfaces
Imports System.Text
Imports Unique.CoreBase.Exceptions

Public Class FrmSwitchSyncFullReportDetail
    Inherits CAIRSDetailsFormBase
    Implements IStandardReadOnlyDataForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me.FormLayoutVersion = 1
        Me.FormLayoutUltraDockManager = UltraDockManager1
    End Sub

#End Region

    Private m_warningMessage As String
    ''' <summary>
    ''' Shared by the list shown during parsing and the final list, so updating its Message changes
    ''' what both show.
    ''' </summary>
    Private m_progressItem As Unique.Model.GoodBadItemModel
    ''' <summary>
    ''' Collects the progress item plus one item per parser error or sync-log request, and is bound
    ''' to the warning list only once the worker completes.
    ''' </summary>
    Private m_lstFinalProgress As List(Of Unique.Model.GoodBadItemModel)

    Public Property WarningMessage() As String
        Get
            Return Me.m_warningMessage
        End Get
        Set(ByVal value As String)
            Me.m_warningMessage = value

            ' Setting the property also pushes the text to the status panel under the "Warning"
            ' key.
            Me.UpdateStatusPanelText("Warning", value)
        End Set
    End Property

    ''' <summary>
    ''' Ignores recordGuid and always returns True after showing the loading message; the report
    ''' itself is fetched through LoadDataAsync.
    ''' </summary>
    Public Function LoadData(ByVal recordGuid As Guid) As Boolean Implements IStandardReadOnlyDataForm.LoadData
        Me.ShowLoadIndicators()

        Return True
    End Function

    Public Sub LoadDataAsync(ByVal switchGuid As Guid, ByVal syncAction As Integer)
        ' LoadData except raw data.  this allows for async load of data.
        Me.ShowLoadIndicators()

        ' The request carries the keys SwitchGUID and SyncType, and LoadRawDataComplete reads the
        ' result from the "DTOSingle" entry.
        Dim modelLoad As New ModelState("SwitchReports.SELECT")
        modelLoad.HashTable("SwitchGUID") = switchGuid
        modelLoad.HashTable("SyncType") = syncAction

        WinController.TransferControlAsync(modelLoad, AddressOf LoadRawDataComplete)
    End Sub

    Private Sub LoadRawDataComplete(ByVal sender As Object, ByVal modelLoad As ModelState)
        Try
            ' Called before the branch so a successful load replaces the loading message with
            ' Nothing, while a failure is shown on both controls.
            Me.SetLoadException(modelLoad.Exception)

            If modelLoad.Exception IsNot Nothing Then
                Me.txtRawData.Text = "(Failed to load switch report)"
            Else
                Dim switchReport As SwitchReportData = DirectCast(modelLoad.HashTable("DTOSingle"), SwitchReportData)

                ' Load raw data
                Dim asciiEncode As New ASCIIEncoding
                ' ASCII decoding turns any byte above 127 into '?', so the raw text can differ
                ' from the stored bytes.
                Me.txtRawData.Text = asciiEncode.GetString(switchReport.Report.ReportData)

                'Parse file data
                ParseDataAsync(switchReport)
            End If
        Catch ex As Exception
            Me.SetLoadException(ex)
        End Try
    End Sub

    Private Sub ParseDataAsync(ByVal switchData As SwitchReportData)
        Try
            ' Clear grid
            Me.grdParsed.LoadException = New InformationMessageException("Raw data loaded.  Parsing raw data, please wait . . .")

            ' Rebuilt on each parse, so messages from an earlier parse are dropped.
            InitWarningList()

            Dim parseThread As New System.ComponentModel.BackgroundWorker
            AddHandler parseThread.DoWork, AddressOf ParseDataAsync_DoWork
            AddHandler parseThread.RunWorkerCompleted, AddressOf ParseDataAsync_RunWorkerCompleted
            parseThread.RunWorkerAsync(switchData)
        Catch ex As Exception
            Me.SetLoadException(ex)
        End Try
    End Sub

    Private Sub InitWarningList()
        m_lstFinalProgress = New List(Of Unique.Model.GoodBadItemModel)

        Dim lstProgress As New List(Of Unique.Model.GoodBadItemModel)
        m_progressItem = New Unique.Model.GoodBadItemModel(Nothing, "Parsing ...")
        lstProgress.Add(m_progressItem)
        m_lstFinalProgress.Add(m_progressItem)

        ' Binds a separate one-item list, so messages appended to m_lstFinalProgress during
        ' parsing stay hidden until completion.
        Me.lstWarning.DataSource = lstProgress
    End Sub

    Private Sub ParseDataAsync_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim switchData As SwitchReportData = DirectCast(e.Argument, SwitchReportData)

        Dim parser As IReportParser = Factory.GetSwitchReportParser(switchData.Switch.SwitchType)
        AddHandler parser.SyncProgressUpdate, AddressOf ParseDataAsync_ReportProgress
        AddHandler parser.SyncLogError, AddressOf ParseDataAsync_SyncLogError
        AddHandler parser.UpdateSyncLogRequested, AddressOf ParseDataAsync_UpdateSyncLogRequested
        ' Runs on the worker thread, and the parser events raised during Parse are handled on that
        ' same thread.
        e.Result = parser.Parse(switchData)

        m_progressItem.Message = "Parsing complete"
    End Sub

    Private Sub ParseDataAsync_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Try
            ' Swaps in the full message list before disposing the worker.
            Me.lstWarning.DataSource = m_lstFinalProgress
            ObjectHelper.DisposeExistingObject(sender)

            ' Check if form has closed
            If Me.IsDisposed Then
                Exit Sub
            End If

            ' On success e.Error is Nothing, which clears the parsing message from both controls.
            Me.SetLoadException(e.Error)
            If e.Error IsNot Nothing Then
                Exit Sub
            End If

            Dim dtParsed As DataTable = DirectCast(e.Result, DataTable)
            Dim dsParsed As New DataSet
            ' Wraps the parser's table in a new DataSet because the grid's InitControl takes a
            ' DataSet.
            dsParsed.Tables.Add(dtParsed)

            Me.grdParsed.InitControl(dsParsed, False, 0, True)
        Catch ex As Exception
            Me.SetLoadException(ex)
        End Try
    End Sub

    Private Sub ParseDataAsync_ReportProgress(ByVal sender As Object, ByVal e As ParserProgressEventArgs)
        ' Overwrites the single progress item, so only the latest progress text is visible.
        m_progressItem.Message = e.ToString
    End Sub

    Private Sub ParseDataAsync_SyncLogError(ByVal sender As Object, ByVal e As ParserErrorEventArgs)
        ' False marks the item as bad, while sync-log requests use Nothing for a neutral item.
        Dim item As New Unique.Model.GoodBadItemModel(False, e.ToString)
        Me.m_lstFinalProgress.Add(item)
    End Sub

    Private Sub ParseDataAsync_UpdateSyncLogRequested(ByVal sender As Object, ByVal e As ParserUpdateSyncLogRequestedEventArgs)
        Dim item As New Unique.Model.GoodBadItemModel(Nothing, e.ToString)
        Me.m_lstFinalProgress.Add(item)
    End Sub

    Private Sub ShowLoadIndicators()
        ' Show loading indicators, async data load will take place after form is loaded
        Dim loadException As New InformationMessageException("Loading data, please wait . . .")
        Me.SetLoadException(loadException)
    End Sub

    Private Sub SetLoadException(ByVal loadException As Exception)
        ' Skipped once the form is disposed, since async callbacks can arrive after it closes.
        If Me.IsDisposed Then
            Exit Sub
        End If

        Me.lstWarning.LoadException = loadException
        Me.grdParsed.LoadException = loadException
    End Sub

    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)
        ' Exports the parsed grid and the decoded raw text after whatever the base form adds.
        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.grdParsed, "Parsed Data"))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.txtRawData.Text, "Raw Data", True))
    End Sub

End Class
