' Shows a ScriptCollection in UltraGrid1 as a two-level grid: each parent row is a script and the
' rows of its first child band are that script's fields. The code matches grid rows to fields in
' two ways. Index-based code assumes parent row i is script i and child row j is field j.
' SetupDisplay and CellChange instead look fields up by name. Setting DataSource rebinds the grid,
' applies value lists, edit styles, visibility and read-only activation, and subscribes to
' VisibleRowsChanged. Edits flow back through CellChange, and IsComplete and SaveDefaultValues
' read or act on the bound collection.
Imports Microsoft.SqlServer.MessageBox

Public Class JuniorScriptDisplay

    ''' <summary>
    ''' Returns False at the first visible field whose Error text is non-empty, so errors on hidden
    ''' fields never block completion. Returns True when there are no scripts or fields, or when the
    ''' data source is not a ScriptCollection.
    ''' </summary>
    Public Function IsComplete() As Boolean
        If TypeOf Me.DataSource Is CAIRS.JuniorScripts.ScriptCollection Then
            Dim sc As CAIRS.JuniorScripts.ScriptCollection = Me.DataSource
            For Each script As CAIRS.JuniorScripts.Script In sc
                For Each _field As CAIRS.JuniorScripts.ScriptField In script.Fields
                    If _field.Visible = True Then
                        If String.IsNullOrEmpty(_field.Error) = False Then
                            Return False
                        End If
                    End If
                Next
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Reapplies value lists, styles, visibility and activation from the current field settings
    ''' before the base repaint, so changed field properties show up in the grid.
    ''' </summary>
    Public Overrides Sub Refresh()
        SetupValueList()
        SetupDisplay()
        MyBase.Refresh()
    End Sub

    ''' <summary>
    ''' Handler for the collection's VisibleRowsChanged event, attached in the DataSource setter.
    ''' Only the first child band of each parent row is updated.
    ''' </summary>
    Private Sub SetRowVisibility(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf Me.UltraGrid1.DataSource Is CAIRS.JuniorScripts.ScriptCollection Then
            Dim sc As CAIRS.JuniorScripts.ScriptCollection = Me.UltraGrid1.DataSource
            For i As Integer = 0 To Me.UltraGrid1.Rows.Count - 1
                If Me.UltraGrid1.Rows(i).ChildBands.Count > 0 Then
                    For j As Integer = 0 To Me.UltraGrid1.Rows(i).ChildBands(0).Rows.Count - 1
                        Me.UltraGrid1.Rows(i).ChildBands(0).Rows(j).Hidden = Not sc.Item(i).Fields.Item(j).Visible
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' CellsOnly makes the grid show data-error information on individual cells rather than on
    ''' whole rows.
    ''' </summary>
    Private Sub SetupDisplay()
        Me.UltraGrid1.DisplayLayout.Override.SupportDataErrorInfo = Infragistics.Win.UltraWinGrid.SupportDataErrorInfo.CellsOnly

        Dim sc As CAIRS.JuniorScripts.ScriptCollection = Me.UltraGrid1.DataSource
        Dim rEnum As Infragistics.Win.UltraWinGrid.RowEnumerator = Me.UltraGrid1.Rows.GetEnumerator
        While rEnum.MoveNext
            Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = rEnum.Current
            If row.ChildBands.Count > 0 Then
                For Each cb As Infragistics.Win.UltraWinGrid.UltraGridChildBand In row.ChildBands
                    Dim rEnum2 As Infragistics.Win.UltraWinGrid.RowEnumerator = cb.Rows.GetEnumerator
                    While rEnum2.MoveNext
                        Dim row2 As Infragistics.Win.UltraWinGrid.UltraGridRow = rEnum2.Current
                        ' Each child row's Name is compared against every field of every script.
                        ' If fields in different scripts share a name, the last match decides the
                        ' activation.
                        For Each script As CAIRS.JuniorScripts.Script In sc
                            For Each _field As CAIRS.JuniorScripts.ScriptField In script.Fields
                                If _field.Name = row2.Cells("Name").Value.ToString() Then
                                    If _field.ReadOnly = True Then
                                        ' ActivateOnly lets the user select the cell without
                                        ' editing it.
                                        row2.Cells("Value").Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                                    Else
                                        row2.Cells("Value").Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                                    End If
                                End If
                            Next
                        Next
                    End While
                Next
            End If
        End While
        ' Expands every level so the field rows are visible under their scripts.
        Me.UltraGrid1.Rows.ExpandAll(True)

    End Sub

    Private Sub SetupValueList()

        If TypeOf Me.UltraGrid1.DataSource Is CAIRS.JuniorScripts.ScriptCollection Then

            Dim sc As CAIRS.JuniorScripts.ScriptCollection = Me.UltraGrid1.DataSource

            ' Uses positional mapping. For example, the third child row of the second parent row
            ' takes its settings from sc.Item(1).Fields.Item(2).
            For i As Integer = 0 To Me.UltraGrid1.Rows.Count - 1
                Dim Row As Infragistics.Win.UltraWinGrid.UltraGridRow = Me.UltraGrid1.Rows(i)

                If Row.ChildBands.Count > 0 Then
                    Dim cb As Infragistics.Win.UltraWinGrid.UltraGridChildBand = Row.ChildBands(0)
                    For j As Integer = 0 To cb.Rows.Count - 1
                        Dim r As Infragistics.Win.UltraWinGrid.UltraGridRow = cb.Rows(j)
                        r.Cells("Value").ValueList = sc.Item(i).Fields.Item(j).ValueList
                        ' The drop-down-list style is set or cleared here to follow the field's
                        ' current setting.
                        If sc.Item(i).Fields.Item(j).AlwaysPickFromList Then
                            r.Cells("Value").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
                        Else
                            r.Cells("Value").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Default
                        End If

                        ' Mirrors SetRowVisibility, so rows start with the right visibility before
                        ' any VisibleRowsChanged event is raised.
                        r.Hidden = Not sc.Item(i).Fields.Item(j).Visible
                    Next

                End If
            Next
        End If

    End Sub

    Public Property DataSource() As Object
        Get
            Return Me.UltraGrid1.DataSource
        End Get
        Set(ByVal value As Object)
            ' Detaches from the previously bound collection so that its visibility changes no
            ' longer alter this grid.
            If TypeOf Me.UltraGrid1.DataSource Is CAIRS.JuniorScripts.ScriptCollection Then
                RemoveHandler DirectCast(Me.UltraGrid1.DataSource, CAIRS.JuniorScripts.ScriptCollection).VisibleRowsChanged, AddressOf SetRowVisibility
            End If
            Me.UltraGrid1.DataSource = value
            ' Values that are not a ScriptCollection are bound as they are, with no setup and no
            ' handler.
            If TypeOf value Is CAIRS.JuniorScripts.ScriptCollection Then
                SetupValueList()
                SetupDisplay()
                ' A handler is added on every assignment of a collection; the previous one is removed first.
                AddHandler DirectCast(value, CAIRS.JuniorScripts.ScriptCollection).VisibleRowsChanged, AddressOf SetRowVisibility
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing unless the grid is bound to a ScriptCollection; SaveDefaultValues relies on
    ''' this check.
    ''' </summary>
    Public ReadOnly Property ScriptCollectionSource() As CAIRS.JuniorScripts.ScriptCollection
        Get
            If TypeOf Me.UltraGrid1.DataSource Is CAIRS.JuniorScripts.ScriptCollection Then
                Return Me.UltraGrid1.DataSource
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns True only when the collection's save finishes without an exception. A missing
    ''' collection or a thrown exception shows a message and falls through to the default return
    ''' value, False.
    ''' </summary>
    Public Function SaveDefaultValues() As Boolean
        Try
            Dim scriptCol As CAIRS.JuniorScripts.ScriptCollection = Me.ScriptCollectionSource
            If scriptCol Is Nothing Then
                DisplayMessage.ShowMessage(Me.FindForm, "Script collection does not exist.  Failed to save default values.", "Error saving default values", ExceptionMessageBoxSymbol.Error, ExceptionMessageBoxButtons.OK)
            Else
                scriptCol.SaveDefaultValues()
                Return True
            End If

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me.FindForm, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Function

    ''' <summary>
    ''' Written by BeforeCellUpdate and read by the Error handler to see what value the user tried
    ''' to commit.
    ''' </summary>
    Private m_newValue As Object 'added this to know the value entered in the grid
    Private Sub UltraGrid1_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles UltraGrid1.BeforeCellUpdate
        'Want to know the value entered in the grid
        m_newValue = e.NewValue
    End Sub

    ''' <summary>
    ''' Copies the cell's displayed text into every field whose name equals the text in the row's
    ''' first cell.
    ''' </summary>
    Private Sub UltraGrid1_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles UltraGrid1.CellChange
        If TypeOf Me.DataSource Is CAIRS.JuniorScripts.ScriptCollection Then
            Dim sc As CAIRS.JuniorScripts.ScriptCollection = Me.DataSource
            For Each script As CAIRS.JuniorScripts.Script In sc
                For Each field As CAIRS.JuniorScripts.ScriptField In script.Fields
                    If e.Cell.Row.Cells(0).Text = field.Name Then
                        field.Value = e.Cell.Text
                        ' Exit For leaves only the inner loop, so same-named fields in later
                        ' scripts are updated too.
                        Exit For
                    End If
                Next
            Next
        End If
    End Sub

    Private Sub UltraGrid1_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles UltraGrid1.Error
        ' need to revert the value entered in the grid back when its set to invalid
        If TypeOf e.DataErrorInfo.Exception Is ArgumentException Then
            ' Only a rejected empty (DBNull) entry is handled: the cell is cleared and the grid's
            ' error is cancelled. Other argument errors keep the grid's normal handling.
            If m_newValue Is DBNull.Value Then
                e.DataErrorInfo.Cell.Value = Nothing
                e.Cancel = True
            End If
        End If
    End Sub
End Class
