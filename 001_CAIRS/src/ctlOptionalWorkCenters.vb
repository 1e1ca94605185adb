' Holds three helpers around work order detail. ctlOptionalWorkCenters keeps the work order data
' set and its "WorkCenterView" table. Each call to MakeSelections opens a fresh modal selection
' dialog, and the control's list follows that dialog's Activate_Centers and Cancel_Click events.
' clsWorkOrderTimeRecord is a serializable record of one user's time on a work center, clocked in
' when it is created. AttachedTandO is a serializable holder that loads the orders and troubles
' related to a record as soon as it is constructed.
Imports Unique.CoreBase.Record.Component
Imports Unique.CollectionsHelper

Public Class ctlOptionalWorkCenters

    Private m_dsWorkOrder As DataSet

    Private hasChanges As Boolean
    Private isCancelled As Boolean
    ''' <summary>
    ''' Every selection dialog is given this table.
    ''' </summary>
    Public m_dsWorkCenterTbl As DataTable
    ''' <summary>
    ''' WithEvents lets the Handles clauses below follow whichever dialog is currently assigned to
    ''' this field.
    ''' </summary>
    Private WithEvents m_SelectWorkCenters As Frm_SelectOptionalWorkCenters
    Private WOParent As frm_WorkOrderDetail
    ''' <summary>
    ''' Starts as the list passed to the constructor. It is replaced by the dialog's selection, or
    ''' set to Nothing on cancel.
    ''' </summary>
    Private m_WorkCenterList As List(Of clsWorkCenter)

    Public Sub New(ByVal p_WOParent As frm_WorkOrderDetail, ByVal dsWorkOrder As DataSet, ByVal workCenterList As List(Of clsWorkCenter))
        m_dsWorkOrder = dsWorkOrder
        ' The table is looked up by name. If the data set has no such table, this field is
        ' Nothing.
        m_dsWorkCenterTbl = dsWorkOrder.Tables("WorkCenterView".ToString)
        m_WorkCenterList = workCenterList
        WOParent = p_WOParent
        hasChanges = False
        isCancelled = False
    End Sub

    Public Sub MakeSelections()
        ' The previous dialog is disposed before it is replaced, so only one selection dialog
        ' exists at a time.
        If m_SelectWorkCenters IsNot Nothing Then m_SelectWorkCenters.Dispose()
        m_SelectWorkCenters = New Frm_SelectOptionalWorkCenters(WOParent, m_dsWorkCenterTbl)
        ' Modal, so the Activate_Centers and Cancel_Click handlers run before this call returns.
        m_SelectWorkCenters.ShowDialog()
    End Sub

    Private Sub m_SelectWorkCenters_Cancel(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_SelectWorkCenters.Cancel_Click
        ' Cancel leaves Nothing, not an empty list, so code that reads the list must allow for
        ' Nothing.
        m_WorkCenterList = Nothing
    End Sub

    Public Function GetSelections() As List(Of clsWorkCenter)
        ' Reads the last dialog directly rather than m_WorkCenterList, so MakeSelections must have
        ' run first.
        Return m_SelectWorkCenters.GetSelectList
    End Function

    Private Sub m_SelectWorkCenters_Activate_Centers(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_SelectWorkCenters.Activate_Centers
        m_WorkCenterList = m_SelectWorkCenters.GetSelectList
    End Sub


End Class

<Serializable()> Public Class clsWorkOrderTimeRecord
    Private m_GUID As Guid
    Private m_WOGUID As Guid
    Private m_WCGuid As Guid
    Private m_UserGUID As Guid
    Private m_TimeIn As DateTime
    Private m_TimeOut As DateTime
    Private m_TimeWorked As Double

    Public Sub New(ByVal WOGuid As Guid, ByVal WCGuid As Guid, ByVal USRGUID As Guid)
        ' Guid is a structure, so Nothing here stores Guid.Empty. DateTimeOUT and TimeWorked keep
        ' their defaults, DateTime.MinValue and 0, until they are set.
        GUID = Nothing
        WorkOrderGUID = WOGuid
        WorkCenterGUID = WCGuid
        UserGUID = USRGUID
        ' The clock-in time is local time at construction.
        DateTimeIN = Now
    End Sub

    Public Property GUID() As Guid
        Get
            Return m_GUID
        End Get
        Set(ByVal value As Guid)
            m_GUID = value
        End Set
    End Property


    Public Property WorkOrderGUID() As Guid
        Get
            Return m_WOGUID
        End Get
        Set(ByVal value As Guid)
            m_WOGUID = value
        End Set
    End Property

    Public Property WorkCenterGUID() As Guid
        Get
            Return m_WCGuid
        End Get
        Set(ByVal value As Guid)
            m_WCGuid = value
        End Set
    End Property

    Public Property UserGUID() As Guid
        Get
            Return m_UserGUID
        End Get
        Set(ByVal value As Guid)
            m_UserGUID = value
        End Set
    End Property
    
    Public Property DateTimeIN() As DateTime
        Get
            Return m_TimeIn
        End Get
        Set(ByVal value As DateTime)
            m_TimeIn = value
        End Set
    End Property
    
    Public Property DateTimeOUT() As DateTime
        Get
            Return m_TimeOut
        End Get
        Set(ByVal value As DateTime)
            m_TimeOut = value
        End Set
    End Property
    
    ''' <summary>
    ''' Stored on its own and not computed from DateTimeIN and DateTimeOUT.
    ''' </summary>
    Public Property TimeWorked() As Double
        Get
            Return m_TimeWorked
        End Get
        Set(ByVal value As Double)
            m_TimeWorked = value
        End Set
    End Property

End Class

<Serializable()> Public Class AttachedTandO
    Private m_RelatedTandO As DataTable
    Private m_RecordGUID As Guid

    Public Sub New(ByVal p_RecordGUID As Guid)
        Me.RecordGUID = p_RecordGUID
        ' The data is fetched only once, so setting RecordGUID later does not refresh
        ' RelatedTandO.
        Me.RelatedTandO = getRelatedOrdersAndTroubles(p_RecordGUID)
    End Sub

    Public Property RelatedTandO() As DataTable
        Get
            Return Me.m_RelatedTandO
        End Get
        Set(ByVal value As DataTable)
            Me.m_RelatedTandO = value
        End Set
    End Property
    Public Property RecordGUID() As Guid
        Get
            Return Me.m_RecordGUID
        End Get
        Set(ByVal value As Guid)
            Me.m_RecordGUID = value
        End Set
    End Property

    'Get the related orders and troubles
    Private Function getRelatedOrdersAndTroubles(ByVal p_RecordGUID As Guid) As DataTable
        Dim ModelState1 As New Utilities.ModelState("WorkOrder.LIST.GETRELATEDORDERSANDTROUBLES")
        ' The request carries the record under "ComponentRecordGUID", and the result is read back
        ' from the same hash table under "OrdersAndTroubles".
        ModelState1.HashTable.Add("ComponentRecordGUID", p_RecordGUID)
        Cairs.WinController.TransferControl(ModelState1)
        Return CType(ModelState1.HashTable("OrdersAndTroubles"), DataTable)
    End Function

End Class
