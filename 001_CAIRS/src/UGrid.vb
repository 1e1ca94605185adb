' Binds an UltraGrid to a DataTable loaded by one action for a main GUID, formats its columns, and
' wires editing keys and optional search filtering. Callers register read-only and visible GUID
' fields and set SearchControl, then call Initialize. Initialize loads the data, formats band 0,
' attaches events and hooks the search control. Change tracking starts from the loaded state, so
' GetChanges reports only grid edits until AcceptGridChanges is called.
Imports System.Text
Imports System.Text.RegularExpressions
Imports CAIRS.WinController
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities
Public Class UGrid

    Private WithEvents m_Grid As UltraGrid
    Public Property SearchControl As GridSearchControl

    Private m_LoadAction As String

    Private m_MainGuid As Guid

    ''' <summary>
    ''' Both sets are read only by FormatGrid during Initialize; names added afterwards do not
    ''' affect the grid.
    ''' </summary>
    Private m_NotHiddenGuidFields As New HashSet(Of String)
    Private m_ReadOnlyFields As New HashSet(Of String)

    ''' <summary>
    ''' The grid sees this table through m_BindingSource, so filtering hides rows without removing
    ''' them from it.
    ''' </summary>
    Private m_AllData As DataTable
    Private m_BindingSource As New BindingSource

    Public Sub New(ByVal grid As UltraGrid, ByVal action As String, ByVal mainGuid As Guid)
        ObjectHelper.DestroyObject(m_Grid)

        m_Grid = grid
        m_LoadAction = action
        m_MainGuid = mainGuid
    End Sub

    ''' <summary>
    ''' Columns exist in band 0 only after binding, so FormatGrid must follow SetDataSource.
    ''' SearchControl must be set before this call for it to be hooked.
    ''' </summary>
    Public Sub Initialize()
        SetDataSource()
        FormatGrid()

        GridEvents()

        If SearchControl IsNot Nothing Then SetupSearchControl()
    End Sub

    Private Sub SetupSearchControl()
        AddHandler SearchControl.GridFiltered, AddressOf BasicGridFilterForSearchControl
        SearchControl.InitControl(m_Grid, True, 0)
        SearchControl.ShowSearchOptions = True
    End Sub

    Private Sub SetDataSource()
        ' TransferControl runs the action with the main GUID in the state's GUID entry, and the
        ' loaded table is read back from its DataTable entry.
        Dim state As New ModelState(m_LoadAction)
        state.HashTable("GUID") = m_MainGuid
        TransferControl(state)

        With state
            m_AllData = .HashTable("DataTable")
            ' Marks the loaded rows unchanged so GetChanges returns only later edits.
            m_AllData.AcceptChanges()
            m_BindingSource.DataSource = m_AllData
            m_Grid.DataSource = m_BindingSource
        End With
    End Sub

    Private Sub GridEvents()
        AddHandler m_Grid.KeyUp, AddressOf KeyCatcher
        AddHandler m_Grid.AfterCellUpdate, AddressOf CellValidate
        AddHandler m_Grid.CellChange, AddressOf CellChanged
    End Sub

    Private Sub FormatGrid()

        HideColumns()
        RenameColumns()
        SetColumnReadOnly()

        With m_Grid.DisplayLayout
            .AutoFitStyle = AutoFitStyle.ResizeAllColumns
            .BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid

            .CaptionVisible = Infragistics.Win.DefaultableBoolean.False
        End With

    End Sub

#Region "Grid events"

    ''' <summary>
    ''' Runs on KeyUp. Enter picks a grid action by whether the cell has a value list, whether it is
    ''' already in edit mode, and whether the active row is the last one. Tab and Escape map to one
    ''' action each. Any other non-arrow key runs the same action Enter uses on a cell that is not
    ''' in edit mode, provided the cell can enter edit mode.
    ''' </summary>
    Private Sub KeyCatcher(ByVal sender As Object,
                           ByVal e As KeyEventArgs)

        Dim grid As UltraGrid = DirectCast(sender, UltraGrid)

        If grid.ActiveCell Is Nothing Then Exit Sub

        If e.KeyCode = Keys.Enter Then
            If grid.ActiveCell.Column.ValueList IsNot Nothing _
                        AndAlso Not grid.ActiveCell.IsInEditMode _
                        AndAlso grid.ActiveCell.CanEnterEditMode Then
                grid.PerformAction(CType(25, UltraGridAction))
            ElseIf grid.ActiveCell.IsInEditMode Then
                ' With 5 rows, only the row at index 4 takes the two-action path.
                If grid.ActiveRow.Index <> grid.Rows.Count - 1 Then
                    grid.PerformAction(CType(20, UltraGridAction))
                Else
                    grid.PerformAction(CType(38, UltraGridAction))
                    grid.PerformAction(CType(47, UltraGridAction))
                End If
            Else
                If grid.ActiveCell.CanEnterEditMode Then
                    grid.PerformAction(CType(24, UltraGridAction))
                End If
            End If
        ElseIf e.KeyCode = Keys.Tab Then
            grid.PerformAction(CType(3, UltraGridAction))
        ElseIf e.KeyCode = Keys.Escape Then
            grid.PerformAction(CType(21, UltraGridAction))
        Else
            If grid.ActiveCell.CanEnterEditMode _
                        AndAlso e.KeyCode <> Keys.Up _
                        AndAlso e.KeyCode <> Keys.Down _
                        AndAlso e.KeyCode <> Keys.Right _
                        AndAlso e.KeyCode <> Keys.Left Then
                grid.PerformAction(CType(24, UltraGridAction))
            End If
        End If

    End Sub

    Public Sub AfterKeyCatch(ByVal sender As Object, ByVal e As KeyEventArgs)
    End Sub

#End Region

    Public Event CellValidation(ByVal sender As Object, ByVal e As CellEventArgs)

    ''' <summary>
    ''' Relays AfterCellUpdate as CellValidation so owners can check each value after it is written.
    ''' </summary>
    Public Sub CellValidate(ByVal sender As Object, ByVal e As CellEventArgs)
        RaiseEvent CellValidation(sender, e)
    End Sub

    Public Overridable Sub CellChanged(ByVal sender As Object,
                                       ByVal e As CellEventArgs)

        Dim grid As UltraGrid = DirectCast(sender, UltraGrid)
        ' Boolean cells run, on every change, the same action that ends the last-row Enter path.
        If e.Cell.Column.DataType Is GetType(Boolean) Then _
            grid.PerformAction(CType(47, UltraGridAction))

    End Sub

#Region "Grid Format"

    Private Sub SetColumnReadOnly()
        For Each col As UltraGridColumn In m_Grid _
                                           .DisplayLayout _
                                           .Bands(0) _
                                           .Columns

            ' Uses an exact, case-sensitive key match; registered names with no matching column
            ' are ignored.
            If m_ReadOnlyFields.Contains(col.Key) Then
                m_Grid.DisplayLayout.Bands(0).Columns(col.Key).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
            End If

        Next
    End Sub

    Public Sub AddReadOnlyField(ByVal fieldName As String)
        m_ReadOnlyFields.Add(fieldName)
    End Sub

    Private Sub RenameColumns()
        For Each col As UltraGridColumn In m_Grid.DisplayLayout.Bands(0).Columns
            ' Changes the caption only, so First_Name shows as First Name while the key stays the
            ' same.
            col.Header.Caption = col.Header.Caption.Replace("_", " ")
        Next
    End Sub

    Private Sub HideColumns()
        For Each col As UltraGridColumn In m_Grid.DisplayLayout.Bands(0).Columns
            Dim fieldName As String = col.Key
            ' Any key containing GUID in any letter case is hidden, for example ParentGuid, unless
            ' that exact key was registered with AddNotHiddenGuidField.
            If fieldName.ToUpper.Contains("GUID") Then
                If Not m_NotHiddenGuidFields.Contains(col.Key) Then
                    col.Hidden = True
                End If
            End If
        Next
    End Sub

    Public Sub AddNotHiddenGuidField(ByVal fieldName As String)
        If Not m_NotHiddenGuidFields.Contains(fieldName) Then
            m_NotHiddenGuidFields.Add(fieldName)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Only string columns named in the parsed dictionary contribute, joined with AND, so a
    ''' free-text word must match in every string column. The filter is set on the BindingSource,
    ''' which leaves m_AllData complete.
    ''' </summary>
    Private Sub BasicGridFilterForSearchControl(ByVal sender As Object, ByVal e As EventArgs)

        Dim searchText As String = SearchControl.CurrentText()
        Dim dictColumns As Dictionary(Of String, String) = GetColumnsInSearchText(searchText)
        If dictColumns Is Nothing Then Exit Sub

        Dim sb As New StringBuilder

        For Each column As DataColumn In m_AllData.Columns
            If column.DataType.FullName = GetType(String).FullName Then

                If dictColumns.ContainsKey(column.ColumnName) Then
                    ' Entries are stored as operator, separator, value, so index 0 holds the
                    ' operator and index 1 holds the first value.
                    Dim valueArr() As String = dictColumns(column.ColumnName).Split(Convert.ToChar(7))
                    Dim value As String = GetValueWithOperatorFromValueArray(valueArr)

                    If sb.ToString <> String.Empty Then
                        sb.Append(" AND ")
                    End If
                    sb.Append(String.Format("{0} {1}", column.ColumnName, value))
                End If

            End If
        Next

        DirectCast(m_Grid.DataSource, BindingSource).Filter = sb.ToString

    End Sub

    ''' <summary>
    ''' Quotes are doubled so the value fits inside the single-quoted literal. With no operator, the
    ''' value becomes a LIKE substring match with bracket, asterisk and percent escaped, so ab%c
    ''' becomes LIKE '%ab[%]c%'. Any operator gives equality, so Name:(!Smith) becomes = 'Smith'.
    ''' Free-text words stored past index 1 are not used.
    ''' </summary>
    Private Function GetValueWithOperatorFromValueArray(ByVal valueArr() As String) As String
        Dim searchValue As String = valueArr(1).Replace("'", "''")
        If valueArr(0).Trim = String.Empty Then 'no operator specified; substring search
            Return String.Format("LIKE '%{0}%'", searchValue.Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]"))
        Else 'an explicit operator is specified
            Return String.Format("= '{0}'", searchValue)
        End If
    End Function

    ''' <summary>
    ''' A term like Name:(=Smith) maps Name to operator = and value Smith; the pattern allows one
    ''' optional non-word operator character and a word-only value. Empty pieces from doubled spaces
    ''' are skipped. Any other word is appended to every column's entry with no operator, so the
    ''' text foo bar leaves each column holding separator, foo, separator, bar.
    ''' </summary>
    Private Function GetColumnsInSearchText(ByVal searchText As String) As Dictionary(Of String, String)
        Dim dictReturn As New Dictionary(Of String, String)
        Dim searchPattern As String = "(?<fieldName>\w+):\((?<operator>\W?)(?<value>\w+)\)"

        For Each val As String In searchText.Split(" "c)

            If Regex.IsMatch(val.Trim, searchPattern) Then
                Dim match As Match = Regex.Match(val.Trim, searchPattern)
                ' A field term replaces what an earlier field term or a preceding free-text word
                ' set for that field.
                dictReturn(match.Groups("fieldName").Value) = String.Format("{0}{1}{2}", match.Groups("operator").Value, Convert.ToChar(7), match.Groups("value").Value)
            ElseIf val = String.Empty Then
                'Do nothing
            Else
                ' search all allowed columns
                For Each column As DataColumn In m_AllData.Columns

                    Dim columnName As String = column.ColumnName
                    Dim value As String = String.Format("{0}{1}", Convert.ToChar(7), val)

                    If dictReturn.ContainsKey(columnName) Then
                        dictReturn(columnName) += value
                    Else
                        dictReturn(columnName) = value
                    End If
                Next
            End If
        Next

        Return dictReturn
    End Function

    Public Function BindingSource() As Object
        Return m_Grid.DataSource
    End Function

    Friend ReadOnly Property GetUnderlyingDataTable As DataTable
        Get
            Return m_AllData
        End Get
    End Property
    ''' <summary>
    ''' Returns rows changed since loading or since the last AcceptGridChanges; DataTable.GetChanges
    ''' gives Nothing when there are none.
    ''' </summary>
    Public ReadOnly Property GetChanges()
        Get
            Return m_AllData.GetChanges
        End Get
    End Property

    Public Sub AcceptGridChanges()
        m_AllData.AcceptChanges()
    End Sub

End Class
