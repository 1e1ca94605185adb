' Combines an inner grid (grdMain) with an edit-all panel (amcEditAll inside group grpEditAll), so
' that a value entered once in the panel is written into one column across many grid rows. One of
' the InitControl overloads must run first. Two of them load the inner grid from a model state or
' a DataSet. The third adopts an already loaded tree controller. All of them then give the panel a
' clone of the resulting dataset. While a tree controller is set, the dataset, model state, table
' index and initialized flag come from it instead of the inner grid.
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.SqlServer.MessageBox

''' <summary>
''' Create a grid control that has the edit all control as well.
''' </summary>
''' <remarks></remarks>
Public Class GridMultiEditControl
    ''' <summary>
    ''' Set only by the tree-controller overload of InitControl. When it is not Nothing, it wins in
    ''' every data-related property, and cell propagation may fetch rows from the server through it.
    ''' </summary>
    Private m_treeController As ControlUtilities.GridTreeController.UniqueGridTreeController
    ''' <summary>
    ''' Declared WithEvents so that selection changes can refresh the edit-all caption. It is bound
    ''' in the constructor after InitializeComponent, because grdMain exists only after that call.
    ''' </summary>
    Private WithEvents m_ultraGrid As UltraGrid

    Private Const mc_EditAllDefaultCaption As String = "Edit All Records"
    Private Const mc_EditAllSelectedDefaultCaption As String = "Edit Selected Records"
    ''' <summary>
    ''' The caption fields start at the constants, so the DefaultValue attributes on the caption
    ''' properties match the control's initial state.
    ''' </summary>
    Private m_EditAllCaption As String = mc_EditAllDefaultCaption
    Private m_EditAllSelectedCaption As String = mc_EditAllSelectedDefaultCaption

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_ultraGrid = grdMain.UltraGrid
    End Sub
    Public Sub InitControl(ByRef modState As Unique.Utilities.ModelState, _
                           Optional editable As Boolean = False, _
                           Optional DoSetExtendedProperties As Boolean = True, _
                           Optional loadData As Boolean = True)
        ' Initialize the grid control.
        grdMain.InitControl(modState, editable, DoSetExtendedProperties, loadData)

        InitControl_AfterDataLoaded()
    End Sub
    Public Sub InitControl(ByVal dataSource As DataSet, Optional editable As Boolean = False, Optional SelectedTable As Integer = 0, Optional DoSetExtendedProperties As Boolean = True)
        ' Initialize the grid control.
        grdMain.InitControl(dataSource, editable, SelectedTable, DoSetExtendedProperties)

        InitControl_AfterDataLoaded()
    End Sub
    ''' <summary>
    ''' Adopts an already loaded controller and does not call grdMain.InitControl, so data reaches
    ''' the panel only through the controller-backed properties.
    ''' </summary>
    Public Sub InitControl(treeLoaded As ControlUtilities.GridTreeController.UniqueGridTreeController)
        m_treeController = treeLoaded

        InitControl_AfterDataLoaded()
    End Sub
    ''' <summary>
    ''' Shared tail of every InitControl overload. It must run after data is available, because it
    ''' reads GridDataset and SelectedTableIndex. The panel receives a clone rather than the grid's
    ''' own DataSet instance.
    ''' </summary>
    Private Sub InitControl_AfterDataLoaded()
        Dim dataset As DataSet = Me.GridDataset.Clone

        ' Now setup the Edit all group.
        amcEditAll.Initialize(dataset, Me.SelectedTableIndex, True)
    End Sub

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
     <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property UltraGrid() As UltraGrid
        Get
            Return Me.grdMain.UltraGrid
        End Get
    End Property
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
     <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property GridDataset() As DataSet
        Get
            If m_treeController IsNot Nothing Then
                Return m_treeController.PrimaryDataSet
            Else
                Return Me.grdMain.GridDataset
            End If
        End Get
    End Property
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
     <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property OriginalModelState() As Unique.Utilities.ModelState
        Get
            If m_treeController IsNot Nothing Then
                Return m_treeController.PrimaryBand.InitialModelState
            Else
                Return Me.grdMain.OriginalModelState
            End If
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
     <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property SelectedTableIndex() As Integer
        Get
            If m_treeController IsNot Nothing Then
                ' The tree path always reports table 0, and that is the index handed to the
                ' edit-all panel.
                Return 0
            Else
                Return Me.grdMain.SelectedTableIndex
            End If
        End Get
    End Property
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
     <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property DataInitialized() As Boolean
        Get
            If m_treeController IsNot Nothing Then
                ' A set tree controller counts as initialized, so ChangeEditAllGroupCaption can
                ' switch to the selected-records caption in tree mode.
                Return True
            Else
                Return Me.grdMain.DataInitialized
            End If
        End Get
    End Property

    Public Property ShowRowSelectors() As Infragistics.Win.DefaultableBoolean
        Get
            Return grdMain.ShowRowSelectors
        End Get
        Set(ByVal Value As Infragistics.Win.DefaultableBoolean)
            grdMain.ShowRowSelectors = Value
        End Set
    End Property
    Public Property AllowUpdate() As Infragistics.Win.DefaultableBoolean
        Get
            Return grdMain.AllowUpdate
        End Get
        Set(ByVal Value As Infragistics.Win.DefaultableBoolean)
            grdMain.AllowUpdate = Value
        End Set
    End Property
    Public Property SelectTypeEditableRow() As Infragistics.Win.UltraWinGrid.SelectType
        Get
            Return grdMain.SelectTypeEditableRow
        End Get
        Set(ByVal Value As Infragistics.Win.UltraWinGrid.SelectType)
            grdMain.SelectTypeEditableRow = Value
        End Set
    End Property
    Public Property SelectTypeReadOnlyRow() As Infragistics.Win.UltraWinGrid.SelectType
        Get
            Return grdMain.SelectTypeReadOnlyRow
        End Get
        Set(ByVal Value As Infragistics.Win.UltraWinGrid.SelectType)
            grdMain.SelectTypeReadOnlyRow = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(GetType(String), " ")> _
    Public Property Caption() As String
        Get
            Return Me.grpMainGrid.Text
        End Get
        Set(ByVal Value As String)
            Me.grpMainGrid.Text = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(GetType(Boolean), "True")> _
    Public Property EditAllVisible() As Boolean
        Get
            Return Me.grpEditAll.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.grpEditAll.Visible = Value
        End Set
    End Property
    Public Property EditAllExpandedSize() As System.Drawing.Size
        Get
            Return Me.grpEditAll.ExpandedSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            Me.grpEditAll.ExpandedSize = Value
            ' The new size is applied at once only while the group is expanded; a collapsed
            ' group's current Size is left as it is.
            If Me.grpEditAll.Expanded = True Then
                Me.grpEditAll.Size = Value
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue(GetType(Boolean), "True")> _
    Public Property EditAllExpanded() As Boolean
        Get
            Return Me.grpEditAll.Expanded
        End Get
        Set(ByVal Value As Boolean)
            Me.grpEditAll.Expanded = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter stores the text and then recomputes the visible caption, because the group may be
    ''' showing either caption at that moment.
    ''' </summary>
    <System.ComponentModel.DefaultValue(GetType(String), mc_EditAllDefaultCaption)> _
    Public Property EditAllCaption() As String
        Get
            Return m_EditAllCaption
        End Get
        Set(ByVal value As String)
            ' Cache out property.
            m_EditAllCaption = value

            ' Change group Caption.
            ChangeEditAllGroupCaption()
        End Set
    End Property
    <System.ComponentModel.DefaultValue(GetType(String), mc_EditAllSelectedDefaultCaption)> _
    Public Property EditAllSelectedCaption() As String
        Get
            Return m_EditAllSelectedCaption
        End Get
        Set(ByVal value As String)
            ' Cache out property.
            m_EditAllSelectedCaption = value

            ' Change group Caption.
            ChangeEditAllGroupCaption()
        End Set
    End Property

    Public Sub ClearGridContents(Optional gridText As String = "(no data loaded)", Optional setForStandardGrid As Boolean = True)
        grdMain.ClearGridContents(gridText, setForStandardGrid)
    End Sub

    ''' <summary>
    ''' Copies the value of the cell just edited in the panel's grid into the same column of the
    ''' main grid. The column is matched by key in the root band, so panel and grid columns must
    ''' share keys.
    ''' </summary>
    Private Sub amcEditAll_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcEditAll.GridAfterCellUpdate
        Try
            Dim dataColumn As String = e.Cell.Column.Key
            Dim ultraGridColIndex As Integer = grdMain.UltraGrid.Rows.Band.Columns(dataColumn).Index
            Dim rowEnum As RowEnumerator        ' Either the selected rows, or all the rows, depending on user preference.

            ' The column I'm looking for doesn't exist, so exit the routine here.
            If ultraGridColIndex < 0 Then
                Exit Sub
            End If

            ' Update the cells in question in the grid.
            If grdMain.UltraGrid.Selected.Rows.Count > 1 Then
                rowEnum = grdMain.UltraGrid.Selected.Rows.GetEnumerator()
            Else
                rowEnum = grdMain.UltraGrid.Rows.GetEnumerator()
            End If

            While rowEnum.MoveNext()
                Dim gridRow As UltraGridRow = rowEnum.Current

                If m_treeController IsNot Nothing Then
                    Dim managr As ControlUtilities.GridTreeController.UniqueRowManager = m_treeController.RowManagerForGridRow(gridRow)

                    ' In tree mode, a row with no row manager or with an uninitialized data row
                    ' triggers a fetch of all data from the server before the value is written.
                    If managr Is Nothing OrElse Not m_treeController.IsRowInitialized(managr.RelatedUltraDataRow) Then
                        m_treeController.FetchAllDataFromServer(Nothing, False)
                    End If
                End If

                '@@ Since we're changing data, and with data we need to check the enabled state of the cell,
                ' let's just change the cells in the group manually ourself, instead of having the cell
                ' validating code deal with them.
                gridRow.Cells(ultraGridColIndex).Value = e.Cell.Value
                ' Commits each row right away instead of leaving the change pending in the grid.
                gridRow.Update()
            End While
        Catch ex As Exception
            ' A failure ends the loop at that row; rows already written and updated keep the new
            ' value. The error is shown against the parent form.
            DisplayMessage.ShowErrorForm(Me.FindForm(), ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub
    ''' <summary>
    ''' Boolean columns are committed as soon as the checkbox changes, without waiting for the user
    ''' to leave the cell.
    ''' </summary>
    Private Sub amcEditAll_GridCellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcEditAll.GridCellChange
        Try
            If e.Cell.Column.DataType Is GetType(Boolean) Then
                e.Cell.Row.Update()
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me.FindForm(), ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub
    Private Sub m_ultraGrid_AfterSelectChange(sender As Object, e As AfterSelectChangeEventArgs) Handles m_ultraGrid.AfterSelectChange
        ChangeEditAllGroupCaption()
    End Sub
    ''' <summary>
    ''' Before data is initialized, the all-records caption is shown whatever the selection.
    ''' Afterwards, more than one selected row shows the selected-records caption, which matches the
    ''' same greater-than-one rule used when edits are propagated.
    ''' </summary>
    Private Sub ChangeEditAllGroupCaption()
        If Me.DataInitialized = False Then
            grpEditAll.Text = Me.EditAllCaption
        Else
            If m_ultraGrid.Selected.Rows.Count > 1 Then
                grpEditAll.Text = Me.EditAllSelectedCaption
            Else
                grpEditAll.Text = Me.EditAllCaption
            End If
        End If
    End Sub
End Class
