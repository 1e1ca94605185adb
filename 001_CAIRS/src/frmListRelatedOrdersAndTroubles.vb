' Lists the work orders and troubles related to one component record. The constructor gives the
' base list form an action set under the list key, hands over the grid and stores the record guid,
' so LoadList can reload through LoadData. LoadData builds a search model from an AND group: a
' nested OR group of three allowed statuses plus a match on RecordGUID. It passes the model to
' WinController.TransferControl, reads the returned "DataSet", keeps it for
' GetTroublesAndOrdersList and gives it to the base LoadList. Double-clicking a row opens the
' parent work order form for that row's guid.
Imports Unique.CoreBase
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Schema
Imports CAIRS.Common
Imports CAIRS.ControlUtilities.TabController
Imports CAIRS.WarningManager
Imports Unique.CAIRS.Common

Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS

Public Class frmListRelatedOrdersAndTroubles
    Inherits FrmGenericListDetails

#Region " Private Member Variables "
    Private m_ComponentGUID As Guid
    ''' <summary>
    ''' Keeps the dataset from the last LoadData call; it is Nothing until the first load.
    ''' </summary>
    Private m_LoadedListDs As DataSet
#End Region

#Region " Constructor/Loaders "
    ''' <summary>
    ''' Constructor
    ''' </summary>
    Sub New(ByVal p_RecordGUID As Guid)
        ' The action key here is the same string that LoadData uses for its ModelState, so listing
        ' and searching use the same work order list.
        MyBase.New(New CAIRS.ControlUtilities.Generic.UniqueActionSet("WorkOrder.LIST.GETRELATEDORDERSANDTROUBLES", Nothing, Nothing, Nothing, Nothing, "Related Orders or Troubles"), True, True)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        GridControl1 = grdRelatedOrders
        ' Stored so the parameterless LoadList can reload the same record later.
        m_ComponentGUID = p_RecordGUID
    End Sub

    ''' <summary>
    ''' Load List 
    ''' </summary>
    Public Overrides Function LoadList() As Boolean

        Return LoadData(m_ComponentGUID)
    End Function


    Friend ReadOnly Property GetTroublesAndOrdersList() As DataSet
        Get
            Return m_LoadedListDs
        End Get
    End Property
    ''' <summary>
    ''' Load the orders and troubles related to the component
    ''' </summary>
    Public Overrides Function LoadData(ByVal searchGuid As Guid) As Boolean
        ' Overwriting the stored guid makes later LoadList calls reload this record and not the
        ' one from the constructor.
        m_ComponentGUID = searchGuid
        Dim vwRelatedOrders As New RelatedOrdersAndTroubles
        Dim UserSearchModel As New ModelState("WorkOrder.LIST.GETRELATEDORDERSANDTROUBLES")
        Dim UserSearchGroup As New Group(SearchOperator.[AND])
        'Group
        Dim debarGrp As New Unique.Utilities.Search.Group(SearchOperator.[OR])
        With debarGrp
            .AddItemToSearch(New Item(vwRelatedOrders.Fn(RelatedOrdersAndTroubles.Fields.Current_Status), "=", "Open", DbType.String, "", SimpleSqlFunctionType.None))
            .AddItemToSearch(New Item(vwRelatedOrders.Fn(RelatedOrdersAndTroubles.Fields.Current_Status), "=", "OnHold", DbType.String, "", SimpleSqlFunctionType.None))
            .AddItemToSearch(New Item(vwRelatedOrders.Fn(RelatedOrdersAndTroubles.Fields.Current_Status), "=", "Complete", DbType.String, "", SimpleSqlFunctionType.None))
        End With
        UserSearchGroup.AddGroupToSearch(debarGrp)

        ' Because the outer group is AND, a row needs a matching RecordGUID and also one of the
        ' allowed statuses.
        UserSearchGroup.AddItemToSearch(New Item(vwRelatedOrders.Fn(RelatedOrdersAndTroubles.Fields.RecordGUID), "=", m_ComponentGUID, DbType.Guid, "", SimpleSqlFunctionType.None))

        ' The search group travels inside the model's hash table under this key, and the result
        ' comes back in the same table under "DataSet".
        UserSearchModel.HashTable.Add("SearchController_SearchGroup", UserSearchGroup)
        Try
            WinController.TransferControl(UserSearchModel)
        Catch ex As Exception
            ' Wraps any failure with a list-specific message and keeps the original error as the
            ' inner exception, so no list is loaded.
            Throw New Unique.Utilities.UniqueException("Related work order list failed.", ex)
        End Try

        m_LoadedListDs = DirectCast(UserSearchModel.HashTable("DataSet"), DataSet)

        Return MyBase.LoadList(m_LoadedListDs)
    End Function


    Protected Overrides Function EditRecord_DoEdit(ByVal recordGuid As System.Guid) As Boolean
        ' Each edit builds a new parent work order form instance and shows the chosen record in
        ' it.
        Dim frmParentWorkOrderMain As New FrmParent_WorkOrderMain(Nothing, False, Nothing)
        Return frmParentWorkOrderMain.ShowForm(recordGuid)

    End Function

#End Region

    Private Sub grdRelatedOrders_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles grdRelatedOrders.DoubleClickRow
        Dim activeRow As Infragistics.Win.UltraWinGrid.UltraGridRow = grdRelatedOrders.uGrid.ActiveRow

        ' Without an active row there is no guid to open, so the user is told and nothing else
        ' happens.
        If activeRow Is Nothing Then
            DisplayMessage.ShowMessage("Please select an assigned address to edit.", MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If

        Dim rowGuidObject As Object = activeRow.Cells(RelatedOrdersAndTroubles.Fields.Guid.ToString).Value
        ' A Nothing cell value becomes New Guid (Guid.Empty), and that value is still passed on to
        ' EditRecord_DoEdit.
        Dim rowGuid As Guid = DirectCast(IIf(rowGuidObject Is Nothing, New Guid, rowGuidObject), Guid)

        EditRecord_DoEdit(rowGuid)
    End Sub


End Class
