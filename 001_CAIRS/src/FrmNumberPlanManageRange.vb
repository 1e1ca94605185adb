' Modal dialog that adds, modifies or deletes one range of directory numbers in a number plan. A
' caller picks the action through one of the Show methods. ShowByActionType loads the plan's
' ranges through WinController and binds a one-row working copy of that data to amcDetails. It
' then sets up the columns, the caption and the save key, and shows the form. On OK, SaveData
' expands the row's start and end numbers against the plan's directory mask and sends the changes
' through WinController under that key.
Option Explicit On
Option Strict On

Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema

Public Class FrmNumberPlanManageRange
    ''' <summary>
    ''' Key of the extra Boolean column added to the working table; ticking it blanks the switch,
    ''' and choosing a switch unticks it.
    ''' </summary>
    Private m_ClearSwitch As String = "Clear_Switch"

    Public Enum EnumActionType
        AddRange = 0
        ModifyRange = 1
        DeleteRange = 2
    End Enum

    ''' <summary>
    ''' Set first in ShowByActionType; SetOtherColumnProperties reads it to decide which columns to
    ''' hide.
    ''' </summary>
    Private m_actionType As EnumActionType
    Private m_numberPlanGuid As Guid
    Private m_helper As NumberPlanHelper
    Private m_modelNumberRange As ModelState      'The modelstate used to retrieve and save the class record
    Private m_dsChangeRange As DataSet            'the dataset we will save changes to
    ''' <summary>
    ''' Model-state key for the save, chosen from the action type in ShowByActionType and read by
    ''' SaveData, so it is unset until the dialog has been shown.
    ''' </summary>
    Private m_saveActionKey As String
    ''' <summary>
    ''' Declared WithEvents so the grid's own AfterCellUpdate can be handled; it is assigned only
    ''' after amcDetails has been initialised in LoadInitialData.
    ''' </summary>
    Private WithEvents m_amcGrid As Infragistics.Win.UltraWinGrid.UltraGrid

    ''' <summary>
    ''' Each Show method only fixes the action type; all three share the load, setup and show path
    ''' below.
    ''' </summary>
    Public Function ShowAddRange( _
                        ByVal dtNumberPlanMain As DataTable, _
                        ByVal ownerForm As Form) As System.Windows.Forms.DialogResult
        Return ShowByActionType(EnumActionType.AddRange, dtNumberPlanMain, ownerForm)
    End Function

    Public Function ShowDeleteRange( _
                        ByVal dtNumberPlanMain As DataTable, _
                        ByVal ownerForm As Form) As System.Windows.Forms.DialogResult
        Return ShowByActionType(EnumActionType.DeleteRange, dtNumberPlanMain, ownerForm)
    End Function

    Public Function ShowModifyRange( _
                        ByVal dtNumberPlanMain As DataTable, _
                        ByVal ownerForm As Form) As System.Windows.Forms.DialogResult
        Return ShowByActionType(EnumActionType.ModifyRange, dtNumberPlanMain, ownerForm)
    End Function

    ''' <summary>
    ''' When the initial load fails, the form is not shown and the result is DialogResult.None, the
    ''' enum's default; otherwise ShowDialog's result is returned. LoadInitialData must come first
    ''' because SetOtherColumnProperties needs the helper and the initialised amcDetails grid.
    ''' </summary>
    Public Overloads Function ShowByActionType( _
                            ByVal p_actionType As EnumActionType, _
                            ByVal dtNumberPlanMain As DataTable, _
                            ByVal ownerForm As Form) As System.Windows.Forms.DialogResult
        Dim returnVal As DialogResult

        m_actionType = p_actionType

        'Do Initial load and show if successful
        If Not LoadInitialData(dtNumberPlanMain) Then
            'do nothing - initial data load has failed
        Else
            Me.SetOtherColumnProperties()

            'set the form text in a standard way depending on the action type
            Select Case m_actionType
                Case EnumActionType.AddRange
                    Me.Text = "Add Range"
                    ' The key set in each case decides what SaveData asks WinController to do with
                    ' the changed row.
                    m_saveActionKey = "NumberPlanListing.INSERT"

                Case EnumActionType.ModifyRange
                    Me.Text = "Modify Range"
                    m_saveActionKey = "NumberPlanListing.UPDATE"

                Case EnumActionType.DeleteRange
                    Me.Text = "Delete Range"
                    m_saveActionKey = "NumberPlanListing.DELETE"

                Case Else
                    Throw New ArgumentException(p_actionType.ToString & " is not a defined action type")
            End Select

            returnVal = Me.ShowDialog(ownerForm)

        End If


        Return returnVal
    End Function

    Private Function LoadInitialData(ByVal dtNumberPlanMain As DataTable) As Boolean
        ' The helper wraps the caller's plan table and reads only its first row, so the plan GUID
        ' comes from that row.
        m_helper = New NumberPlanHelper(dtNumberPlanMain)

        Me.m_numberPlanGuid = CType(m_helper.FieldValue(NumberPlanMain.Fields.GUID), Guid)

        'create the model state once the correct dialplan type has been worked out
        m_modelNumberRange = New ModelState("NumberPlanListing.LIST.Range")
        m_modelNumberRange.HashTable("GUID") = Me.m_numberPlanGuid
        m_modelNumberRange.HashTable("DialPlanGUID") = Me.m_numberPlanGuid

        'Load number range data
        If Not WinController.TransferControl(m_modelNumberRange, Me, True) Then
            Return False 'fail
        Else
            'Create a copy of the dataset to use when changing the range(could be in any mode: add, modify or delete)
            LoadInitialData_CreateChangeRangeDataSet()

            'pass in a dataset with one record
            Me.amcDetails.Initialize(m_dsChangeRange, 0, False)

            Dim nprOverview As New NumberPlanRangeOverview

            ' Start and end columns get a masked editor with the directory-number filter, so a
            ' value entering the editor is prefixed with the digits of the column's mask.
            With Me.amcDetails.TheGrid.DisplayLayout.Bands(0)
                Dim fromKey As String = nprOverview.Fn(NumberPlanRangeOverview.Fields.Start_Number, False)
                Dim toKey As String = nprOverview.Fn(NumberPlanRangeOverview.Fields.End_Number, False)
                LoadInitialData_ApplyNumberRangeEditorToColumn(.Columns(fromKey))
                LoadInitialData_ApplyNumberRangeEditorToColumn(.Columns(toKey))
            End With

            ' Assigning the grid here is what hooks m_amcGrid_AfterCellUpdate to it.
            m_amcGrid = Me.amcDetails.TheGrid

            Return True 'success
        End If
    End Function

    Private Sub LoadInitialData_ApplyNumberRangeEditorToColumn(ByVal gridCol As Infragistics.Win.UltraWinGrid.UltraGridColumn)
        gridCol.Editor = New Infragistics.Win.EditorWithMask
        gridCol.Editor.DataFilter = New InfragisticsDataFilterForDirectoryNumber()
    End Sub

    Private Sub LoadInitialData_CreateChangeRangeDataSet()
        ' The copy keeps the loaded table's schema, so the working row has the range listing's
        ' columns plus the clear-switch column added below; the loaded data itself is not
        ' modified.
        m_dsChangeRange = Me.DataSetNumberRange.Copy

        With m_dsChangeRange.Tables(0)
            .Columns.Add(m_ClearSwitch, GetType(Boolean))

            'Just make sure there are no records in the range table in this dataset
            .Clear()

            'Add dummy record to avoid a transfer to control being triggered when no records have been created
            Dim newRow As DataRow = .NewRow()
            ' Ties the working row to the current plan before the user edits it.
            newRow.Item(NumberPlanRangeOverview.Fields.NumberPlanGUID.ToString) = Me.m_numberPlanGuid
            newRow.Item(m_ClearSwitch) = TriState.False
            .Rows.Add(newRow)
        End With
    End Sub


    ''' <summary>
    ''' Start and end columns get the stored form of the mask (digits kept, 9 escaped), not the
    ''' display form. Delete shows only the start and end columns, add hides only the clear-switch
    ''' column, and modify leaves every column visible.
    ''' </summary>
    Private Sub SetOtherColumnProperties()
        m_helper.ApplyMaskToGridCol(Me.ColInAMC(NumberPlanRangeOverview.Fields.Start_Number), False)
        m_helper.ApplyMaskToGridCol(Me.ColInAMC(NumberPlanRangeOverview.Fields.End_Number), False)

        If m_actionType = EnumActionType.DeleteRange Then

            Dim colEnumerator As Infragistics.Win.UltraWinGrid.ColumnEnumerator = PrimaryBandInAMC.Columns.GetEnumerator
            While colEnumerator.MoveNext
                Dim gridCol As Infragistics.Win.UltraWinGrid.UltraGridColumn = colEnumerator.Current
                With gridCol
                    Select Case .Key
                        Case NumberPlanRangeOverview.Fields.Start_Number.ToString, NumberPlanRangeOverview.Fields.End_Number.ToString

                        Case Else
                            .Hidden = True
                    End Select
                End With
            End While

        ElseIf m_actionType = EnumActionType.AddRange Then

            Dim colEnumerator As Infragistics.Win.UltraWinGrid.ColumnEnumerator = PrimaryBandInAMC.Columns.GetEnumerator
            While colEnumerator.MoveNext
                Dim gridCol As Infragistics.Win.UltraWinGrid.UltraGridColumn = colEnumerator.Current

                With gridCol
                    Select Case .Key
                        Case m_ClearSwitch
                            .Hidden = True
                    End Select
                End With
            End While

        End If
    End Sub

    Private ReadOnly Property PrimaryBandInAMC() As Infragistics.Win.UltraWinGrid.UltraGridBand
        Get
            Return Me.amcDetails.TheGrid.DisplayLayout.Bands(0)
        End Get
    End Property

    ''' <summary>
    ''' Column keys are the enum member names, so a field name must match its grid column key
    ''' exactly.
    ''' </summary>
    Private ReadOnly Property ColInAMC(ByVal whichCol As NumberPlanRangeOverview.Fields) As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Get
            Return Me.PrimaryBandInAMC.Columns(whichCol.ToString)
        End Get
    End Property

    Private ReadOnly Property DataSetNumberRange() As DataSet
        Get
            ' Only valid after the transfer in LoadInitialData has filled the model.
            Return CType(m_modelNumberRange.HashTable("DataSet"), DataSet)
        End Get
    End Property

    Private ReadOnly Property DataTableNumberRange() As DataTable
        Get
            Return Me.DataSetNumberRange.Tables(0)
        End Get
    End Property
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' A failed save leaves the dialog open; setting DialogResult to OK closes the modal form.
        If Me.SaveData() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Only the changes of the working dataset are sent, and only the first row of its first table
    ''' is rewritten. Its start and end numbers are rebuilt through the plan mask by the helper, so
    ''' with mask 01### an entered start of 234 is sent as 01234.
    ''' </summary>
    Private Function SaveData() As Boolean
        Dim model As New ModelState(m_saveActionKey)

        Dim dsChanges As DataSet = Me.amcDetails.DisplayData.GetChanges
        Dim dsCopy As DataSet = dsChanges.Copy

        Dim row As DataRow = dsCopy.Tables(0).Rows(0)
        Dim fromKey As String = NumberPlanRangeOverview.Fields.Start_Number.ToString
        row.Item(fromKey) = m_helper.ApplyNumbersInMaskToRawNumber(row.Item(fromKey).ToString)
        Dim toKey As String = NumberPlanRangeOverview.Fields.End_Number.ToString
        row.Item(toKey) = m_helper.ApplyNumbersInMaskToRawNumber(row.Item(toKey).ToString)

        ' Stored under the same DataSet key from which the loaded data was read.
        model.HashTable.Item("DataSet") = dsCopy

        If Not WinController.TransferControl(model, Me, True) Then
            Return False
        End If

        Return True
    End Function

    ' Handles this method as generic AfterCellUpdate event gets fired every time any Cell is updated.
    Private Sub m_amcGrid_AfterCellUpdate(ByVal sender As System.Object, _
                                          ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) _
                                          Handles m_amcGrid.AfterCellUpdate

    End Sub

    'the data control sends two different after cell events - need to handle both in this crazy fashion
    Private Sub amcDetails_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcDetails.GridAfterCellUpdate
        ' Keeps the clear switch and the switch choice mutually exclusive: ticking the clear
        ' switch sets SwitchGUID to Guid.Empty, and editing SwitchGUID sets the clear switch back
        ' to False. Unticking the clear switch changes nothing.
        If e.Cell.Column.Key = m_ClearSwitch Then
            If CBool(e.Cell.Row.Cells(m_ClearSwitch).Value) Then
                amcDetails.CurrentFieldValue(NumberPlanRangeOverview.Fields.SwitchGUID.ToString, False, False, False) = Guid.Empty
            End If
        ElseIf e.Cell.Column.Key = NumberPlanRangeOverview.Fields.SwitchGUID.ToString Then
            amcDetails.CurrentFieldValue(m_ClearSwitch, True, False, False) = False
        End If
    End Sub

    Private Sub amcDetails_GridCellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) _
    Handles amcDetails.GridCellChange
        ' For the three switch-related columns, Row.Update commits the edit to the row at once
        ' instead of waiting for the user to leave the cell.
        If e.Cell.Column.Key = m_ClearSwitch OrElse _
            e.Cell.Column.Key = NumberPlanRangeOverview.Fields.SwitchGUID.ToString OrElse _
            e.Cell.Column.Key = NumberPlanRangeOverview.Fields.Switch_Name.ToString Then
            e.Cell.Row.Update()
        End If
    End Sub

#Region "private class InfragisticsDataFilterForDirectoryNumber"

    ''' <summary>
    ''' Editor data filter for the start and end number editors; it acts only when the conversion
    ''' context is a grid cell whose column has a MaskInput.
    ''' </summary>
    Private Class InfragisticsDataFilterForDirectoryNumber
        Implements Infragistics.Win.IEditorDataFilter

        Public Function Convert(ByVal conversionArgs As Infragistics.Win.EditorDataFilterConvertArgs) As Object Implements Infragistics.Win.IEditorDataFilter.Convert

            ' Null and DBNull pass through unchanged.
            If conversionArgs.Value Is DBNull.Value OrElse conversionArgs.Value Is Nothing Then
                Return conversionArgs.Value
            End If

            Dim returnVal As String = conversionArgs.Value.ToString

            ' Only the display-to-editor direction is altered; every other direction returns the
            ' original value.
            Select Case conversionArgs.Direction
                Case Infragistics.Win.ConversionDirection.DisplayToEditor

                    'Add any prefixed when mask strings present at current point up to the next input character
                    Dim newPrefix As String = Me.ReturnNewInputPrefix(conversionArgs)
                    ' With mask 01### and value 234 the editor receives 01234. With no digits in
                    ' the mask, or no grid cell as context, the value passes through and Handled
                    ' stays unset.
                    If newPrefix <> String.Empty Then
                        returnVal = newPrefix & returnVal

                        'If converting from text only add any prefix masked text up to the next input character
                        conversionArgs.Handled = True
                        Return returnVal
                    End If

            End Select

            Return conversionArgs.Value

        End Function

        Private Function ReturnFirstDigitInMask(ByVal conversionArgs As Infragistics.Win.EditorDataFilterConvertArgs) As String
            Dim relatedCol As Infragistics.Win.UltraWinGrid.UltraGridColumn = Me.RelatedGridColumn(conversionArgs)
            If relatedCol Is Nothing Then
                Return String.Empty
            End If

            Dim chars() As Char = relatedCol.MaskInput.ToCharArray
            For i As Integer = 0 To chars.Length - 1
                If Char.IsDigit(chars(i)) Then
                    Return chars(i).ToString
                End If
            Next

            Return String.Empty
        End Function

        ''' <summary>
        ''' Collects every digit of the column's mask in order, not only the leading ones: mask 0#1#
        ''' gives 01, and an escaped \9 contributes 9.
        ''' </summary>
        Private Function ReturnNewInputPrefix(ByVal conversionArgs As Infragistics.Win.EditorDataFilterConvertArgs) As String
            Dim newInputChars() As Char = conversionArgs.Value.ToString.ToCharArray
            Dim relatedCol As Infragistics.Win.UltraWinGrid.UltraGridColumn = Me.RelatedGridColumn(conversionArgs)
            If relatedCol Is Nothing Then
                Return String.Empty
            End If

            Dim maskChars() As Char = relatedCol.MaskInput.ToCharArray

            Dim newInputStart As String = String.Empty

            For i As Integer = 0 To maskChars.Length - 1
                If Char.IsDigit(maskChars(i)) Then
                    newInputStart &= maskChars(i)
                End If
            Next

            Return newInputStart
        End Function

        Private Function RelatedGridColumn(ByVal conversionArgs As Infragistics.Win.EditorDataFilterConvertArgs) As Infragistics.Win.UltraWinGrid.UltraGridColumn
            ' The column is found through the cell passed as context; any other context yields
            ' Nothing.
            If TypeOf conversionArgs.Context Is Infragistics.Win.UltraWinGrid.UltraGridCell Then
                Dim colCell As Infragistics.Win.UltraWinGrid.UltraGridCell = _
                        CType(conversionArgs.Context, Infragistics.Win.UltraWinGrid.UltraGridCell)

                Return colCell.Column
            End If

            Return Nothing
        End Function
    End Class

#End Region

End Class
