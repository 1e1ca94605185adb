' A pick-list form built from a list action name and the name of an ID column. Every ShowSelect
' overload ends in the list-criteria version. That version loads the grid through a new tree
' controller and shows the form only if loading succeeded. Double-clicking a row raises
' ItemSelected with arguments that read the record ID from the configured column. ShowSelect must
' run before any selection, because the grid stays empty until then.
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinGrid
Imports System
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports Unique.CAIRS.WPF.Utilities


Public Class FrmGenericSelectionList



    Private WithEvents m_treeReference As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    Private WithEvents m_gridReference As UltraGrid
    ''' <summary>
    ''' p_fnRecordID names the grid column that ItemSelectedEventArgs reports as the record ID.
    ''' </summary>
    Public Sub New(ByVal p_listAction As String, Optional ByVal p_fnRecordID As String = "GUID")
        InitializeComponent()
        m_gridReference = GridControl1.UltraGrid
        m_listAction = p_listAction
        m_fnRecordID = p_fnRecordID
    End Sub

    ''' <summary>
    ''' Leaves m_listAction and m_fnRecordID unset, and can only be called from inside the class.
    ''' </summary>
    Private Sub New()
        InitializeComponent()
    End Sub
    Public Event ItemSelected(ByVal sender As Object, ByVal e As ItemSelectedEventArgs)


    Public Class ItemSelectedEventArgs
        Private m_fnRecordID As String
        Private m_RelatedRow As UltraGridRow
        Friend Sub New(ByVal p_fnRecordID As String, ByVal p_RelatedRow As UltraGridRow)
            m_fnRecordID = p_fnRecordID
            m_RelatedRow = p_RelatedRow
        End Sub
        Public ReadOnly Property RelatedRow As UltraGridRow
            Get
                Return m_RelatedRow
            End Get
        End Property
        Public ReadOnly Property SelectedRecordValue As Object
            Get
                ' The cell is read on each access, so the value reflects the row as it is now.
                Return m_RelatedRow.Cells(m_fnRecordID).Value
            End Get
        End Property
        Public ReadOnly Property SelectedRecordAsGuid As Guid
            Get
                ' Implicit conversion from Object, which holds only when the ID column contains
                ' Guid values.
                Return SelectedRecordValue
            End Get
        End Property
    End Class
    Private m_listAction As String
    Private m_fnRecordID As String
    Public Overloads Function ShowSelect() As Boolean
        ' No criteria means the action loads with an empty state list.
        Dim ls As New List(Of Unique.Utilities.UniqueModelStateItem)
        Return ShowSelect(ls)
    End Function
    Public Overloads Function ShowSelect(ByVal searchData As Unique.Utilities.Search.Group) As Boolean
        Dim ls As New List(Of Unique.Utilities.UniqueModelStateItem)

        ' Passes the search group as one state item keyed "SearchController_SearchGroup" with
        ' DbType.Object.
        ls.Add(New UniqueModelStateItem("SearchController_SearchGroup", searchData, DbType.Object, False))
        Return ShowSelect(ls)
    End Function
    Public Overloads Function ShowSelect(ByVal listCriteria As List(Of Unique.Utilities.UniqueModelStateItem)) As Boolean
        'load my grid
        m_treeReference = New UniqueGridTreeController(m_gridReference, New CAIRS.ControlUtilities.Generic.UniqueActionSet(m_listAction, Nothing, Nothing, Nothing, Nothing, Nothing))
        m_treeReference.SwapCelltoRow = True
        ' On a failed load, the form stays hidden and the caller gets False.
        If m_treeReference.LoadData(listCriteria) Then
            GridSearchControl1.InitControl(m_treeReference, False)
            Main.PositionToMainForm(Me, True)
            MyBase.Show()
            Return True
        Else
            Return False
        End If


    End Function
    Private Sub m_gridReference_DoubleClickRow(sender As Object, e As DoubleClickRowEventArgs) Handles m_gridReference.DoubleClickRow
        RowDoubleClicked(sender, e)
    End Sub

    ''' <summary>
    ''' Overridable, so a derived form that overrides without calling the base never raises
    ''' ItemSelected.
    ''' </summary>
    Protected Overridable Sub RowDoubleClicked(sender As Object, e As DoubleClickRowEventArgs)
        Dim args As New ItemSelectedEventArgs(m_fnRecordID, e.Row)
        RaiseEvent ItemSelected(sender, args)
    End Sub
End Class
