' Edits one TDM-to-VoIP translation record and its grid of translation items, with an option to
' fill that grid from an .xlsx file. LoadDetails picks the insert or update action key.
' LoadDetails_AfterLoad then binds a new grid tree controller that loads the record's items
' asynchronously. An import opens a file, reads it on a background worker into m_gridTable, and on
' completion adds each staged row to the tree, linked to the main record. HasChanges, import
' completion and SaveDetails all use m_tree, so LoadDetails_AfterLoad must have created it first.
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports Unique.CAIRS.Common.Schema
Imports System.ComponentModel
Imports Unique.Utilities
Imports CAIRS.ControlUtilities


Public Class FrmTdmToVoipTranslationDetails
    Inherits FrmGenericEditDetails

    ''' <summary>
    ''' Declared WithEvents so the AfterRowAdded handler below follows whichever controller is
    ''' current.
    ''' </summary>
    Private WithEvents m_tree As UniqueGridTreeController

    Private m_MsSpreadSheetData As ModelState
    Private m_GridChanges As Boolean
    ''' <summary>
    ''' Staging table for imported rows, filled on the worker thread and read in FinishedParsing.
    ''' </summary>
    Private m_gridTable As DataTable

    ''' <summary>
    ''' Chosen in LoadDetails and used by SaveDetails when saving the main record.
    ''' </summary>
    Private m_TransMainActionKey As String


#Region " Constructor "

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.TdmToVoipTranslation(), Nothing, False)
        InitializeComponent()

        ' Points the base class's detail control at this form's control, so base loading and
        ' saving use it.
        amcDetails = amcTransItems
        InitializeGridTable()
    End Sub

    Private Sub InitializeGridTable()
        m_gridTable = New DataTable()
        ' Column order matters: ParseXml writes by cell index, so spreadsheet column 0 goes here
        ' and column 1 to TranslatedValue.
        m_gridTable.Columns.Add(TDMToVoipTranslationItems.Fields.OriginalValue.ToString)
        m_gridTable.Columns.Add(TDMToVoipTranslationItems.Fields.TranslatedValue.ToString)
    End Sub

    Public Overrides Function LoadDetails(ByVal detailRecordGuid As System.Guid, ByVal parentSearchGuid As Guid) As Boolean
        ' An empty guid means a new record, so the main save will insert rather than update.
        If detailRecordGuid = Guid.Empty Then
            m_TransMainActionKey = "TdmToVoipTranslation.INSERT"
        Else
            m_TransMainActionKey = "TdmToVoipTranslation.UPDATE"
        End If

        Return MyBase.LoadDetails(detailRecordGuid, parentSearchGuid)
    End Function

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean

        ' The previous controller is disposed before a new one is bound to the same grid.
        If m_tree IsNot Nothing Then Unique.Utilities.ObjectHelper.DisposeExistingObject(m_tree)

        m_tree = New UniqueGridTreeController(uGrid.UltraGrid, New UniqueActionSet(New Unique.CAIRS.Common.Actions.TdmToVoipTranslationItems(), Nothing))
        ' Loading is asynchronous, so FinishedParsing checks IsDataInitialized before adding rows.
        m_tree.LoadDataAsync(detailRecordGuid)

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            ' An edit to either the header fields or the item grid counts as a change.
            Return MyBase.HasChanges OrElse m_tree.HasChanges
        End Get
    End Property

#End Region


#Region " Methods "

    Friend Sub DoImportFromSpreadsheet()
        Dim fullFileName As String
        Using openDialog As New OpenFileDialog
            openDialog.CheckFileExists = True
            openDialog.Multiselect = False
            openDialog.Filter = "Microsoft Excel Files (New format only - *.xlsx)|*.xlsx"
            If openDialog.ShowDialog() <> DialogResult.OK Then Exit Sub

            fullFileName = openDialog.FileName
        End Using

        Try
            RotatingCircleManager.TurnOnWaitingCircles(Controls)
            BuildFromXlsxFile(fullFileName)
        Catch ex As Exception
            ' The spinner is turned off here only when starting the worker fails; otherwise
            ' FinishedParsing turns it off.
            RotatingCircleManager.TurnOffWaitingCircles(Controls)
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub BuildFromXlsxFile(path As String)
        Dim bw As New BackgroundWorker()
        bw.WorkerReportsProgress = True
        AddHandler bw.DoWork, AddressOf ParseXml
        AddHandler bw.RunWorkerCompleted, AddressOf FinishedParsing
        ' The path reaches ParseXml as e.Argument.
        bw.RunWorkerAsync(path)
    End Sub


    Private Sub FinishedParsing(sender As Object, e As RunWorkerCompletedEventArgs)
        ' Exceptions thrown in ParseXml, such as an empty file or a wrong column count, arrive
        ' here.
        If e.Error IsNot Nothing Then
            RotatingCircleManager.TurnOffWaitingCircles(Controls)
            MessageBox.Show(e.Error.Message)
            Return
        End If

        ' If the tree has not finished loading, no rows are added, and the staged rows stay until
        ' the next import clears them.
        If Not m_tree.IsDataInitialized Then
            RotatingCircleManager.TurnOffWaitingCircles(Controls)
            DisplayMessage.Show("Data has not been saved.")
            Return
        End If

        For Each row As DataRow In m_gridTable.Rows
            Dim treeRowManager = m_tree.AddRow()
            ' Links each imported row to the currently loaded main record.
            treeRowManager.UpdateFieldIfFound(TDMToVoipTranslationItems.Fields.TDMToVoipTranslationMainGuid.ToString, m_detailRecordValue)
            treeRowManager.UpdateFieldIfFound(TDMToVoipTranslationItems.Fields.OriginalValue.ToString, row.Item(TDMToVoipTranslationItems.Fields.OriginalValue.ToString))
            treeRowManager.UpdateFieldIfFound(TDMToVoipTranslationItems.Fields.TranslatedValue.ToString, row.Item(TDMToVoipTranslationItems.Fields.TranslatedValue.ToString))
            treeRowManager.FinalizeAdd(True)
        Next

        RotatingCircleManager.TurnOffWaitingCircles(Controls)
    End Sub

    Private Sub ParseXml(sender As Object, e As DoWorkEventArgs)
        ' Clears rows left by a previous import.
        m_gridTable.Rows.Clear()

        Dim path As String = e.Argument.ToString()

        Using xlsx As New Unique.DataFile.XLSX.Reader.XLSXReader(path)

            Try
                xlsx.Open()
            Catch ex As Exception
                ' After this message the method returns normally, so FinishedParsing sees no error
                ' and adds nothing from the empty table.
                DisplayMessage.ShowErrorForm(Me, New Exception("The system could not open the specified file.", ex), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, "")
                Exit Sub
            End Try

            ' This first read consumes the header row, which is never imported; a 3-row sheet
            ' yields 2 items.
            If Not xlsx.NextRow() Then Throw New ApplicationException("The selected file has no data.")

            If xlsx.TotalColumns <> 2 Then Throw New ApplicationException("Please select a file with only 2 columns, one for the old value and one for the translated value.")

            Try
                While xlsx.NextRow()

                    Dim cells = xlsx.CurrentRow.Cells
                    Dim row As DataRow = m_gridTable.NewRow
                    For Each cell In cells
                        ' Cell index 0 fills OriginalValue and index 1 fills TranslatedValue.
                        row.Item(cell.CellIndex) = cell.GetValue()
                    Next
                    m_gridTable.Rows.Add(row)

                End While
            Catch ex As Exception
                ' A failing row stops the loop, but rows already staged are kept and still
                ' imported.
                MessageBox.Show(ex.Message)
            Finally

            End Try
        End Using
    End Sub

    Private Sub m_treeExchangeRate_AfterRowAdded(ByVal sender As Object, ByVal e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_tree.AfterRowAdded
        ' Every added row, whether entered by hand or imported, gets the main record's guid.
        e.rowManagerForNewRow.UpdateFieldIfFound(TDMToVoipTranslationItems.Fields.TDMToVoipTranslationMainGuid.ToString, GuidFieldValue)
    End Sub

    Public Overrides Function SaveDetails(Optional ByVal manageErrorsInternally As Boolean = True, Optional ByVal validateData As Boolean = True) As Boolean
        ' The header is saved first; if that fails, False is returned and the item changes are not
        ' saved.
        If amcDetails.HasChanges Then
            If Not amcDetails.Save(m_TransMainActionKey, True, True) Then
                Return False
            End If
        End If
        If m_tree.HasChanges Then m_tree.SaveData()

        Return MyBase.SaveDetails(manageErrorsInternally, validateData)
    End Function

    Public Overrides Function DeleteRecord() As Boolean
        'Deferring error handling to the WinController
        'to prevent double messages.
        Dim theModelState = New ModelState("TdmToVoipTranslation.DELETE")
        ' The delete action identifies the record by its guid under the "GUID" key.
        theModelState.HashTable.Item("GUID") = m_guidDetails
        WinController.TransferControl(theModelState)
        ' True is returned whatever the outcome of the transfer.
        Return True
    End Function

#End Region


End Class
