' Edits one match source record by pairing the base edit form's grid (amcMatchSource) with a match
' setup view model taken from the loaded model state. After the base load, the view model is bound
' as DataContext to the WPF controls, and the two field-change handlers copy values between grid
' and view model by column key, one direction each. An embedded raw-data report gets the current
' collect injected as its CollectSource filter before loading, and double-clicking a report row
' loads that raw record asynchronously, passing the result back to the view model. Saving sends a
' save model built from the view model and accepts changes only on success. m_matchSetup is shared
' by every member and created on the first load, so the clear and export routines assume a load
' has already run.
Imports UniqueWPFToolKit
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Framework.Collect
Imports System.ComponentModel
Imports Unique.DTO.Table.CollectRawRecord
Imports Unique.DTO.Table.CollectSource
Imports Unique.Meta.Report
Imports Unique.Utilities.ConvHelper
Imports CAIRS.ControlUtilities
Imports Unique.Utilities.StringManip
Imports Unique.Utilities
Imports Unique.Collect
Imports Unique.DTO.Table.CollectionResults
Imports System.Windows.Controls.Control
Imports System.IO
Imports Unique.CAIRS.WPF.Areas.Collect
Imports Unique.CAIRS.WPF.Areas.DataMask

Public Class FrmMatchSourceDetail
    Inherits FrmGenericEditDetails


    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.MatchSource(), Nothing, False)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        amcDetails = amcMatchSource

        MaskHelpInfoControl1.IncludeUCEMask = True

        '' Supports form sizing
        FormLayoutVersion = 1
        FormLayoutUltraDockManager = UltraDockManager1
    End Sub


#Region " Detail Controls "

    ''' <summary>
    ''' Declared WithEvents so m_matchSetup_MatchSourceDataFieldChanged is hooked up whenever this
    ''' field is assigned.
    ''' </summary>
    Private WithEvents m_matchSetup As MatchSetupViewModel

    Protected Overrides Function LoadDetails_AfterLoad(detailRecordGuid As Guid) As Boolean
        ' The setup object is created once and reused on later loads, so its event wiring stays in
        ' place and only MatchSource is replaced.
        If m_matchSetup Is Nothing Then
            m_matchSetup = New MatchSetupViewModel
        End If
        With amcDetails.ModelState
            m_matchSetup.MatchSource = CType(.HashTable("CustomDTOValue"), MatchSourceViewModel)
        End With
        ' A new record takes the form's GUID field value, so saving and reporting refer to the
        ' same id.
        If m_matchSetup.MatchSource.IsNew Then m_matchSetup.MatchSource.RecordGUID = GuidFieldValue

        ' Controls are bound before the report is set up, and the base load runs last.
        BindWPFControls()
        LoadCustomReporting()
        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)

    End Function

    Private Sub LoadCustomReporting()

        Const keyFieldName = "CollectionSourceRawData"

        ' The report is shown for external integration under the "CollectionSourceRawData" key and
        ' must have a GUID field.
        Me.cntReportRawData.RequireGuidField = True
        Me.cntReportRawData.ShowForExternalIntegration(keyFieldName, "CollectSource")
    End Sub

    ''' <summary>
    ''' Before the report fetches data, this points its CollectSource input at the collect owned by
    ''' the current setup. If the input is not yet in the integration set, it is created from the
    ''' set's metadata definition. Nothing changes when no collect is loaded.
    ''' </summary>
    Private Sub cntReportRawData_BeforeLoadData(sender As Object, e As CAIRS.GlobalReportControl.BeforeLoadDataEventArgs) Handles cntReportRawData.BeforeLoadData
        Dim collectViewModel = Me.m_matchSetup?.CollectSource?.Collect
        If collectViewModel Is Nothing Then Return

        Dim schema As Unique.DTO.Table.CollectSource.SchemaName = New Unique.DTO.Table.CollectSource.SchemaName

        Dim exInt As ExternalIntegrationInput = Nothing
        For Each item In e.LstModel
            ' Only the first "CustomReport_ExternalIntegrationModel" entry is examined; the Exit
            ' For at the end of this block leaves the outer loop whether or not an input was
            ' found.
            If item.KeyInModelState = "CustomReport_ExternalIntegrationModel" Then
                Dim set1 As ExternalIntegrationSet = CType(item.ValueInModelState, ExternalIntegrationSet)
                For Each exInp In set1.InputList
                    If exInp.Definition.DropdownTableName = schema.TableOrViewName Then
                        exInt = exInp
                        Exit For
                    End If
                Next

                'No input was added to model
                If exInt Is Nothing Then
                    'look in the definition for this input and add it
                    For Each inputDef In set1.Metadata.Standard.InputDefinitionList
                        If inputDef.DropdownTableName = schema.TableOrViewName Then
                            ' The new input is added to the set's InputList, so later loads find
                            ' it in the first search and do not add a duplicate.
                            exInt = New ExternalIntegrationInput(set1, inputDef)
                            set1.InputList.Add(exInt)
                            Exit For
                        End If
                    Next

                End If
                Exit For
            End If
        Next

        If exInt IsNot Nothing Then
            ' For example, a collect with RecordGUID g and Name "North" gives the input the value
            ' g and shows "North".
            exInt.Value = New ValueItem(collectViewModel.RecordGUID)
            exInt.Value.DisplayText = collectViewModel.Name
        End If

    End Sub

    Private Sub cntReportRawData_DoubleClickRow(sender As Object, e As GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles cntReportRawData.DoubleClickRow


        Dim collectId As Guid = Guid.Empty
        Dim row = e.UltraGridArgs.Row
        Dim schema As New Unique.DTO.Table.CollectRawRecord.SchemaName
        ' The aliased raw-record GUID name is used both as the grid column key and as the hash key
        ' passed to the loader.
        Dim idService As String = Unique.Meta.Report.FieldBuilder.Alias(schema.TableOrViewName, schema.FnGUID(False))

        ' Reports that lack this column cannot identify a raw record, so the user is told and
        ' nothing loads.
        Dim col = If(row.Band.Columns.Exists(idService), row.Band.Columns(idService), Nothing)
        If col Is Nothing Then
            DisplayMessage.ShowMessage("This report does not contain any raw data to load.", MsgBoxStyle.OkOnly, Nothing)
            Return
        End If


        ' The id is read from the grid row's underlying data row instead of from the grid cell.
        Dim sourceRow = WinGridUtility.UltraGridHelper.GridRowRelatedDataRow(row, True)
        Dim id As Guid = GuidHelper.ObjectToGuid(sourceRow(idService))
        ' ObjectToGuid gives Guid.Empty when no usable id is found, and that case is reported
        ' instead of being sent to the loader.
        If id = Guid.Empty Then
            DisplayMessage.ShowMessage("Could not find the record ID related to the raw data to load.", MsgBoxStyle.OkOnly, Nothing)
            Return
        End If

        Dim modelState As New ModelState("MatchSource.LIST.LoadRawData")
        modelState.HashTable(idService) = id
        ' The load runs asynchronously, and ReportRawDataLoaded receives the resulting model
        ' state.
        WinController.TransferControlAsync(modelState, AddressOf ReportRawDataLoaded, "Loading raw data from report")
    End Sub

    Private Sub ReportRawDataLoaded(sender As Object, e As ModelState)
        m_matchSetup.LoadDataComplete(sender, e)
    End Sub

    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            ' Before the first load there is no setup or MatchSource, so the form reports no
            ' changes.
            Dim matchSource = Me.m_matchSetup?.MatchSource
            If matchSource Is Nothing Then Return False

            Return matchSource.HasChanges
        End Get
    End Property

    Public Overrides Function SaveDetails(Optional manageErrorsInternally As Boolean = True, Optional validateData As Boolean = True) As Boolean
        Dim matchSource = Me.m_matchSetup?.MatchSource
        ' Returns True when nothing is loaded, so there is nothing to save and the call counts as
        ' success.
        If matchSource Is Nothing Then Return True

        Dim modelState As ModelState = matchSource.CreateSaveModel()
        Dim result As Boolean = WinController.TransferControl(modelState, Me, True)
        If result Then
            ' Changes are accepted only when the synchronous transfer succeeds, so a failed save
            ' leaves HasChanges True.
            matchSource.AcceptChanges()
        End If
        Return result
    End Function

    Private Sub BindWPFControls()

        ' The configuration controls bind to MatchSource itself.
        Me.MatchSourceControl1.DataContext = m_matchSetup.MatchSource
        Me.MatchCollectSource1.DataContext = m_matchSetup.MatchSource
        Me.MatchPatternControl1.DataContext = m_matchSetup.MatchSource
        Me.MatchLineControl1.DataContext = m_matchSetup.MatchSource
        Me.MatchFieldControl1.DataContext = m_matchSetup.MatchSource
        Me.MatchCriteriaControl1.DataContext = m_matchSetup.MatchSource
        Me.MatchDisjointedRecordControl1.DataContext = m_matchSetup.MatchSource
        Me.MatchIndirectFieldControl1.DataContext = m_matchSetup.MatchSource

        ' The data panels bind to the whole setup, which holds the raw, processed, unmatched and
        ' error data.
        Me.MatchRawDataControl1.DataContext = m_matchSetup
        Me.MatchProcessedDataControl1.DataContext = m_matchSetup
        Me.MatchUnmatchedDataControl1.DataContext = m_matchSetup
        Me.MatchRawErrorDataControl1.DataContext = m_matchSetup
        Me.MaskHelpInfoControl1.FontSize = 16
    End Sub

#End Region

#Region " Detail Event Handling "

    ''' <summary>
    ''' Copies grid edits into the view model. Byte-backed dropdown columns go through TryByte with
    ''' a fallback of 0. For example, a Match_Source_Data_Format cell holding 2 becomes
    ''' SourceDataFormatDropdown.Convert(2), and a non-numeric value becomes Convert(0).
    ''' </summary>
    Private Sub amcMatchSource_GridAfterCellUpdate(e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcMatchSource.GridAfterCellUpdate
        Select Case e.Cell.Column.Key
            Case "Match_Source_Name"
                Me.m_matchSetup.MatchSource.MatchSourceName = ObjectToString(e.Cell.Value)
            Case "Match_Source_Disabled"
                Me.m_matchSetup.MatchSource.Disabled = TryBoolean(e.Cell.Value, False)
            Case "Match_Source_Data_Format"
                Me.m_matchSetup.MatchSource.SourceDataFormat = SourceDataFormatDropdown.Convert(TryByte(e.Cell.Value, CByte(0)))
            Case "Match_Delimiter"
                Me.m_matchSetup.MatchSource.Delimiter = ObjectToString(e.Cell.Value)
            Case "Delimiter_Translation_Type"
                Me.m_matchSetup.MatchSource.DelimiterTranslationType = TranslationTypeDropdown.Convert(TryByte(e.Cell.Value, CByte(0)))
            Case "Destination_Table"
                Me.m_matchSetup.MatchSource.UpdateDestinationTable(ObjectToString(e.Cell.Value))
            Case "Existing_Record_Action"
                Me.m_matchSetup.MatchSource.ExistingRecordAction = ExistingRecordActionDropdown.Convert(TryByte(e.Cell.Value, CByte(0)))
            Case "Match_Source_Description"
                Me.m_matchSetup.MatchSource.MatchSourceDescription = ObjectToString(e.Cell.Value)
            Case Else
                ' A column key with no case here raises a visible warning instead of being
                ' ignored, so new grid columns must be added to this Select.
                MessageBox.Show("Warning.  Undefined field updated: " & e.Cell.Column.Header.Caption & ".")
        End Select
    End Sub

    ''' <summary>
    ''' Copies view model changes back to the grid, with PropertyName used as the grid column key.
    ''' Dropdown values are written as their byte Value, or 0 when the selection is Nothing.
    ''' </summary>
    Private Sub m_matchSetup_MatchSourceDataFieldChanged(sender As Object, e As PropertyChangedEventArgs) Handles m_matchSetup.MatchSourceDataFieldChanged
        Select Case e.PropertyName
            Case "Match_Source_Name"
                amcMatchSource.CurrentFieldValue(e.PropertyName, True, False, False) = Me.m_matchSetup.MatchSource.MatchSourceName
            Case "Match_Source_Disabled"
                amcMatchSource.CurrentFieldValue(e.PropertyName, True, False, False) = Me.m_matchSetup.MatchSource.Disabled
            Case "Match_Source_Data_Format"
                amcMatchSource.CurrentFieldValue(e.PropertyName, True, False, False) = If(Me.m_matchSetup.MatchSource.SourceDataFormat?.Value, CByte(0))
            Case "Match_Delimiter"
                amcMatchSource.CurrentFieldValue(e.PropertyName, True, False, False) = Me.m_matchSetup.MatchSource.Delimiter
            Case "Delimiter_Translation_Type"
                amcMatchSource.CurrentFieldValue(e.PropertyName, True, False, False) = If(Me.m_matchSetup.MatchSource.DelimiterTranslationType?.Value, CByte(0))
            Case "Destination_Table"
                ' Writes Nothing to the grid when no destination table is chosen.
                amcMatchSource.CurrentFieldValue(e.PropertyName, True, False, False) = Me.m_matchSetup.MatchSource.DestinationTable?.TableName
            Case "Existing_Record_Action"
                amcMatchSource.CurrentFieldValue(e.PropertyName, True, False, False) = If(Me.m_matchSetup.MatchSource.ExistingRecordAction?.Value, CByte(0))
            Case "Match_Source_Description"
                amcMatchSource.CurrentFieldValue(e.PropertyName, True, False, False) = Me.m_matchSetup.MatchSource.MatchSourceDescription
            Case Else
                MessageBox.Show("Warning.  Undefined field updated: " & e.PropertyName & ".")
        End Select
    End Sub

#End Region

#Region " Clear Data "

    Friend Sub ClearAllData()
        ClearProcessedData()
        ClearUnmatchedData()
        ClearErrorData()
    End Sub

    Friend Sub ClearProcessedData()

        For Each item In m_matchSetup.MatchSource.PatternList

            Dim dt = item.MatchDataTable
            ' The table is detached from the pattern before it is disposed, so the pattern never
            ' holds a disposed table.
            item.MatchDataTable = Nothing
            If dt IsNot Nothing Then dt.Dispose()
        Next
    End Sub

    Friend Sub ClearUnmatchedData()
        ' Assigns a new empty list instead of clearing the current one, so any caller still
        ' holding the old list keeps its contents.
        m_matchSetup.UnmatchedData.DataList = New List(Of MatchDataItemViewModel)
    End Sub

    Friend Sub ClearErrorData()
        m_matchSetup.ErrorMatchData.DataList = New List(Of MatchDataItemViewModel)
    End Sub
#End Region

#Region " Export / Import "

    Friend Sub ExportJSON()

        Try
            ' Validation runs before the file dialog, so an invalid setup throws, is shown by the
            ' catch below, and is never written.
            m_matchSetup.MatchSource.Validate()

            Dim filePath = SelectExportFilePath()
            ' An empty path means the dialog was cancelled, and no file is written.
            If String.IsNullOrEmpty(filePath) Then Return

            Dim json As String = m_matchSetup.MatchSource.SerializeJSON()

            ' WriteAllText replaces an existing file; the dialog's OverwritePrompt has already
            ' asked the user to confirm.
            File.WriteAllText(filePath, json)

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

    Private Function SelectExportFilePath() As String

        Using sfd As New SaveFileDialog()
            sfd.Filter = "CAIRS Match Source File(*.cams)|*.cams"
            sfd.Title = "CAIRS Match Source File"
            sfd.AddExtension = True
            sfd.CheckPathExists = True
            sfd.OverwritePrompt = True

            Dim result = sfd.ShowDialog()

            ' Any result other than OK, including Cancel, returns an empty string, which
            ' ExportJSON treats as no selection.
            If result <> DialogResult.OK Then Return String.Empty

            Return sfd.FileName

        End Using
    End Function

#End Region

    ''' <summary>
    ''' Aborts all jobs that might be processing
    ''' </summary>
    Protected Overrides Sub HandleFormClosed()
        ' The null check covers a form closed before any load created the setup. Auto-feed is
        ' stopped before the base close handling runs.
        m_matchSetup?.StopAutoFeed()
        MyBase.HandleFormClosed()
    End Sub

End Class
