' Edits a single import project record (connection string, query and action) in a grid hosted by
' the generic edit-details base form, which receives the Import insert, select and update action
' keys. After each load and on every cell edit, the form keeps the query column header tall enough
' for the query text. It also adds newly typed connection strings to the drop-down and reports the
' current action through ActionKeyChanged. An optional restricted action class name is put into
' the model state before loading, then forced into the record and locked after loading.
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Unique.Utilities.StringManip
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema

Public Partial Class Frm_ImportDetails : Inherits FrmGenericEditDetails

#Region "Event declaration"
    ''' <summary>
    ''' Carries the action value so listeners can react when the import action changes, either after
    ''' a load or after the user edits the Action cell.
    ''' </summary>
    Public Class ActionKeyEventArgs
        Inherits System.EventArgs
        Public Property Action As String
    End Class
    Public Event ActionKeyChanged As System.EventHandler(Of ActionKeyEventArgs)

#End Region

    ''' <summary>
    ''' Upper bound on the line feeds added to the query header caption; queries with more lines
    ''' than this get a vertical scroll bar instead.
    ''' </summary>
    Private Const MAX_CAPTION_HEIGHT As Integer = 10

#Region "Constructor"
    ''' <summary>
    ''' When Nothing, the action stays editable and no restriction is placed in the model state.
    ''' </summary>
    Private m_RestrictedActionClassName As String = Nothing
    Public Sub New(ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, ByVal restrictedActionClassName As String)

        MyBase.New("Import.INSERT.BEGIN", "Import.INSERT", "Import.SELECT", "Import.UPDATE", deleteFunction, False)

        InitializeComponent()
        ' Hands the designer-created details control to the base class; this must follow
        ' InitializeComponent, which creates it.
        MyBase.amcDetails = amcSubFormDerived
        m_RestrictedActionClassName = restrictedActionClassName
    End Sub
#End Region

    Protected Overrides Sub LoadDetails_BuildModel()
        MyBase.LoadDetails_BuildModel()

        ' Stored only when given, so otherwise the model state has no such key.
        If m_RestrictedActionClassName IsNot Nothing Then
            m_modelState.HashTable.Item("RestrictedActionClassName") = m_RestrictedActionClassName
        End If

    End Sub
    ''' <summary>
    ''' Order matters: RestrictAction writes the forced action before ActionKeyChanged is raised, so
    ''' listeners get the restricted value, and the base class runs last.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean

        If MyBase.amcDetails.TheGrid IsNot Nothing Then

            ' Enable multi-line in query
            MyBase.amcDetails.TheGrid.DisplayLayout.Bands(0).Columns(ImportProject.Fields.Query.ToString).CellMultiLine = Infragistics.Win.DefaultableBoolean.True

        End If


        AdjustQueryCaptionHeight()

        RestrictAction()

        RaiseEvent ActionKeyChanged(Me, New ActionKeyEventArgs() With {.Action = Action})

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function
    ''' <summary>
    ''' Dispatches by column key, with field names resolved through an ImportProject instance.
    ''' </summary>
    Public Sub GridUpdateHandler(sender As Object, e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles ultraGrid.AfterCellUpdate
        Dim cImportProject As New ImportProject 'to reference the field name constants

        Select Case e.Cell.Column.Key
            Case cImportProject.Fn(ImportProject.Fields.Action)
                RaiseEvent ActionKeyChanged(Me, New ActionKeyEventArgs() With {.Action = ObjectToCStr(e.Cell.Value)})
            Case cImportProject.Fn(ImportProject.Fields.Query)
                AdjustQueryCaptionHeight()
            Case cImportProject.Fn(ImportProject.Fields.ConnString)
                AddNewConnStringToDropDown(e)
        End Select
    End Sub
    ''' <summary>
    ''' Appends min(no, limit) CR LF pairs: no = 3 gives three, no = 15 with limit 10 gives ten, and
    ''' zero or a negative number gives none.
    ''' </summary>
    Private Function AppendLineFeed(ByVal str As String, ByVal no As Integer, Optional ByVal limit As Integer = 10) As String
        If no < limit Then
            limit = no
        End If
        For i As Integer = 0 To limit - 1
            str += Chr(13) + Chr(10)
        Next
        Return str
    End Function
    Private Sub AdjustQueryCaptionHeight()
        If MyBase.amcDetails.TheGrid IsNot Nothing Then
            With MyBase.amcDetails.TheGrid.DisplayLayout.Bands(0).Columns(ImportProject.Fields.Query.ToString)
                ' Keeps only the text before the first CR, removing padding from earlier calls so
                ' line feeds don't pile up on repeated edits.
                .Header.Caption = .Header.Caption.Split(Chr(13))(0)
                .VertScrollBar = False
                Try
                    ' Counts query lines by splitting on CR, so a three-line query gives 3 parts
                    ' and the caption gets three line feeds to grow with the cell. A Nothing value
                    ' makes ToString throw, which is caught below, leaving the caption unpadded
                    ' and without a scroll bar.
                    Dim count As Integer = MyBase.amcDetails.TheGrid.Rows(0).Cells(ImportProject.Fields.Query.ToString).Value.ToString.Split(Chr(13)).Length
                    .Header.Caption = AppendLineFeed(.Header.Caption, count, MAX_CAPTION_HEIGHT)
                    If count > MAX_CAPTION_HEIGHT Then
                        .VertScrollBar = True
                    End If
                Catch ex As System.NullReferenceException
                End Try
            End With
        End If
    End Sub
    Private Sub AddNewConnStringToDropDown(e As Infragistics.Win.UltraWinGrid.CellEventArgs)
        If e.Cell.ValueListResolved IsNot Nothing Then
            AddNewConnStringToDropDown_Cell(e.Cell)
        End If
    End Sub

    ''' <summary>
    ''' Works only on a plain ValueList. Text already in the list, or blank text, is not added;
    ''' anything else is inserted at the top so it can be picked again.
    ''' </summary>
    Private Sub AddNewConnStringToDropDown_Cell(cell As Infragistics.Win.UltraWinGrid.UltraGridCell)
        Dim vl As IValueList = cell.ValueListResolved
        If TypeOf vl Is ValueList Then
            Dim vls As ValueList = CType(vl, ValueList)
            Dim txt As String = cell.Value.ToString
            Dim index As Integer = vls.FindString(txt)
            If index = -1 Then
                If txt.Trim <> String.Empty Then
                    vls.ValueListItems.Insert(0, txt, txt)
                End If
            End If
        End If
    End Sub
    Private Sub RestrictAction()

        If m_RestrictedActionClassName IsNot Nothing Then
            ' Writes the restricted name into the first row of the first table and locks the
            ' Action column so the user can't change it; skipped when the model state holds no
            ' data set.
            Dim ds As DataSet = CType(m_modelState.HashTable.Item("DataSet"), DataSet)
            Dim importProject As New ImportProject

            If ds IsNot Nothing Then
                MyBase.amcDetails.TheGrid.DisplayLayout.Bands(0).Columns(importProject.Fn(ImportProject.Fields.Action)).CellActivation = Activation.NoEdit
                ds.Tables(0).Rows(0).Item(importProject.Fn(ImportProject.Fields.Action)) = m_RestrictedActionClassName
            End If
        End If

    End Sub
    ''' <summary>
    ''' The three properties read and write the grid's first row, which is the single record this
    ''' form edits.
    ''' </summary>
    Public Property ConnectionString() As String
        Get
            Dim ip As New ImportProject
            Return Convert.ToString(ultraGrid.Rows(0).Cells(ip.Fn(ImportProject.Fields.ConnString)).Value)
        End Get
        Set(value As String)
            Dim ip As New ImportProject
            ultraGrid.Rows(0).Cells(ip.Fn(ImportProject.Fields.ConnString)).Value = value
            ' Marks the record changed, so a value set from code counts as an unsaved edit.
            MyBase.amcDetails.HasChanges = True
        End Set
    End Property
    Public Property Query() As String
        Get
            Dim ip As New ImportProject
            Return Convert.ToString(ultraGrid.Rows(0).Cells(ip.Fn(ImportProject.Fields.Query)).Value)
        End Get
        Set(value As String)
            Dim ip As New ImportProject
            ultraGrid.Rows(0).Cells(ip.Fn(ImportProject.Fields.Query)).Value = value
            MyBase.amcDetails.HasChanges = True
        End Set
    End Property
    Public ReadOnly Property Action As String
        Get
            Dim ip As New ImportProject
            Return Convert.ToString(ultraGrid.Rows(0).Cells(ip.Fn(ImportProject.Fields.Action)).Value)
        End Get
    End Property
End Class
