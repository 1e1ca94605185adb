' Shows records fetched through the controller in a grid where the user ticks at most one row in a
' Boolean Select column, and reports which record's GUID was picked. A constructor fills a
' ModelState with either a filter GUID or a search group, reads the DataSet back, adds the Select
' column and binds the data to uGrid. On the GUID path it also ticks the record passed in.
' CellChange keeps ticks exclusive, and OK stores the ticked row's GUID and compares it with the
' original before closing, so callers read the three properties afterwards.
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports System.Data
Imports Infragistics.Win.UltraWinGrid

Public Class FrmGenericDetailedSelection

    ''' <summary>
    ''' Holds Guid.Empty until OK finds a ticked row, and is left unchanged when no row is ticked.
    ''' </summary>
    Protected m_recGuid As Guid = Guid.Empty
    Protected m_originalRec As Guid
    ''' <summary>
    ''' Only ever set to True, never back to False.
    ''' </summary>
    Protected m_recChanged As Boolean


    Public Sub New()

        InitializeComponent()

    End Sub

    Public Sub New(ByVal action As String, ByVal recGuid As Guid, ByVal filterGuid As Guid, ByVal headerText As String, ByVal isReadOnly As Boolean)

        InitializeComponent()

        m_originalRec = recGuid

        LoadRecords(action, filterGuid, recGuid, isReadOnly)

        uGrid.Text = headerText

    End Sub

    ''' <summary>
    ''' m_originalRec keeps its default Guid.Empty here, so any row picked on OK counts as a change.
    ''' </summary>
    Public Sub New(ByVal action As String, ByVal searchGroup As Unique.Utilities.Search.Group, ByVal headerText As String)

        InitializeComponent()

        LoadRecords(action, searchGroup)

        uGrid.Text = headerText
    End Sub

    Protected Overridable Sub LoadRecords(ByVal action As String, ByVal filterGuid As Guid, ByVal recGuid As Guid, ByVal isReadOnly As Boolean)

        Try
            ' The controller is passed the filter under the GUID key, and the result is read back
            ' from the same hashtable under the DataSet key.
            Dim model As New ModelState(action)
            model.HashTable.Add("GUID", filterGuid)
            WinController.TransferControl(model)

            Dim ds As DataSet = CType(model.HashTable("DataSet"), DataSet)

            ' Runs before the DataSource is set, so in read-only mode Select becomes a real table
            ' column that is bound with the data.
            AppendAccessColumn(ds.Tables(0), isReadOnly)
            If isReadOnly = True Then btnOK.Enabled = False

            uGrid.DataSource = ds
            uGrid.DataMember = ds.Tables(0).TableName

            ' Set the default select to false

            Dim row As UltraGridRow
            Dim rowEnum As RowEnumerator = uGrid.Rows.GetEnumerator

            While rowEnum.MoveNext
                row = rowEnum.Current
                row.Cells("Select").Value = False
            End While

            ' Check its exisiting one

            If Not recGuid = Guid.Empty Then
                SelectExistingRec(recGuid)
            End If

            ' Lock all column expect Select column

            Dim c As DataColumn
            For Each c In ds.Tables(0).Columns
                ' Not binds tighter than Or, so in read-only mode every column, Select included,
                ' is locked; otherwise only Select stays editable.
                If Not c.ColumnName = "Select" Or isReadOnly Then c.ReadOnly = True
            Next

            Displays.MakeDropDown(ds, uGrid)

        Catch ex As Exception
            ' Any failure above is shown here, so the grid may be left partly loaded with OK still
            ' enabled.
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

    Private Sub LoadRecords(ByVal action As String, ByVal searchGroup As Unique.Utilities.Search.Group)

        Dim model As New ModelState(action)
        model.HashTable.Add("SearchGroup", searchGroup)
        WinController.TransferControl(model)

        Dim ds As DataSet = CType(model.HashTable("DataSet"), DataSet)

        uGrid.DataSource = ds
        uGrid.DataMember = ds.Tables(0).TableName

        ' False is passed, so Select is added as an unbound grid column at position 0 rather than
        ' to the table.
        AppendAccessColumn(ds.Tables(0), False)

    End Sub

    Protected Sub AppendAccessColumn(ByVal dt As DataTable, ByVal isReadOnly As Boolean)

        If isReadOnly Then
            Dim dc As New DataColumn("Select", GetType(Boolean))
            dc.DefaultValue = False
            dt.Columns.Add(dc)
            dc.SetOrdinal(0)
        Else
            Dim UltraGridColumn As UltraGridColumn = uGrid.Rows.Band.Columns.Insert(0, "Select")
            UltraGridColumn.DataType = GetType(Boolean)
            UltraGridColumn.DefaultCellValue = False
        End If

    End Sub

    Protected Sub SelectExistingRec(ByVal recGuid As Guid)

        Dim row As UltraGridRow
        Dim rowEnum As RowEnumerator = uGrid.Rows.GetEnumerator

        While rowEnum.MoveNext
            row = rowEnum.Current
            ' The GUID cell is compared through its text form, so each row's value must parse as a
            ' Guid.
            If recGuid = New Guid(row.Cells("GUID").Value.ToString) Then
                row.Cells("Select").Value = True
            End If
        End While

    End Sub

    Protected Sub HideColumns(ByVal ParamArray colNames() As String)

        Displays.HideColumns(uGrid, colNames)

    End Sub

    Public ReadOnly Property NewRecGUID() As Guid

        Get
            Return m_recGuid
        End Get

    End Property

    Public ReadOnly Property RecChanged() As Boolean

        Get
            Return m_recChanged
        End Get

    End Property

    Public ReadOnly Property OriginalGUID() As Guid

        Get
            Return m_originalRec
        End Get

    End Property

    Private Sub uGrid_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles uGrid.InitializeLayout

        ' Every column but Select is made NoEdit, matched by key, since Select is inserted before
        ' the binding on one path and after it on the other.
        Dim iColCount As Integer = uGrid.Rows.Band.Columns.Count - 1
        Dim i As Integer
        For i = 0 To iColCount
            If e.Layout.Bands(0).Columns(i).Key <> "Select" Then e.Layout.Bands(0).Columns(i).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Next

    End Sub

    Private Sub uGrid_CellChange(ByVal sender As Object, ByVal e As CellEventArgs) Handles uGrid.CellChange

        ' Only edits to the Select cell are handled; every other row is then unticked, giving
        ' single selection.
        If Not (e.Cell.Column.Index = uGrid.Rows.Band.Columns("Select").Index) Then Exit Sub

        Dim row As UltraGridRow
        Dim rowEnum As RowEnumerator = uGrid.Rows.GetEnumerator

        While rowEnum.MoveNext
            row = rowEnum.Current

            ' The edited row keeps whatever value the user gave it, so unticking it leaves no row
            ' selected.
            If row.Index = e.Cell.Row.Index Then
            Else
                row.Cells("Select").Value = False
            End If
        End While

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        btnOKClick()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        btnCancelClick()

    End Sub

    Protected Overridable Sub btnOKClick()

        Dim row As UltraGridRow
        Dim rowEnum As RowEnumerator = uGrid.Rows.GetEnumerator

        While rowEnum.MoveNext
            row = rowEnum.Current

            ' The cell value is converted to Boolean implicitly, and the first ticked row wins.
            ' For example, original A with B ticked stores B and sets m_recChanged to True.
            If row.Cells("Select").Value Then
                m_recGuid = New Guid(row.Cells("GUID").Value.ToString)
                If m_originalRec <> m_recGuid Then
                    m_recChanged = True
                End If
                Exit While
            End If
        End While
        ' The form closes even when nothing is ticked, leaving m_recGuid as it was.
        Me.Close()

    End Sub

    Protected Overridable Sub btnCancelClick()

        Me.Close()

    End Sub

End Class
