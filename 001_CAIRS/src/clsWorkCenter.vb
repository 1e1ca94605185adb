Imports Unique.CAIRS.Common.Schema
Imports Unique.Framework.Security.Model

''' <summary>
''' Tracks one work center's status, data, users and time recording within a work order's
''' workflow. IsDirty starts False and is set by status changes.
''' </summary>
<Serializable()>
Public Class clsWorkCenter
    ' temp working variables
    Private m_WorkCenterStatus As WorkOrderMain.CurrentStatus
    Private dsLocal As DataSet = New DataSet
    ' produces a temp variable to hold data associated with this workcenter
    ' typically associated with specific workcenters.components
    Public Sub New(WorkCenterTitle As String, _
                       p_IsRequiredInWorkFlow As Boolean, _
                             p_workOrder As clsWorkOrder)

        Me.TitleText = WorkCenterTitle
        Me.IsDirty = False
        Me.IsRequiredInWorkFlow = p_IsRequiredInWorkFlow
        Me.WorkOrder = p_workOrder


    End Sub

    ''' <summary>
    ''' Every assignment marks the work center dirty, even when the value is unchanged. Moving
    ''' to Actions also clears IsActive, and no path in this class sets it back.
    ''' </summary>
    Public Property WorkCenterStatus As WorkOrderMain.CurrentStatus
        Get
            Return m_WorkCenterStatus
        End Get
        Set(value As WorkOrderMain.CurrentStatus)
            m_WorkCenterStatus = value
            ' deactivate the workcenter once it has begun
            If m_WorkCenterStatus = WorkOrderMain.CurrentStatus.Started Then
                Me.IsActive = False
            End If

            Me.IsDirty = True
        End Set
    End Property
    ''' <summary>
    ''' Reading this before any table has been assigned throws, because no table exists at index
    ''' 0.
    ''' </summary>
    Public Property DataElements As DataTable
        Get
            ' assume only one datatable is used for now.
            Return Me.dsLocal.Tables.Item(0)
        End Get
        Set(value As DataTable)
            ' Stores a copy, so later edits to the caller's table are not seen here. A table
            ' with the same name is replaced. A table with a different name is added, but the
            ' getter still returns only the first table.
            If dsLocal.Tables.Item(value.TableName) Is Nothing Then
                Me.dsLocal.Tables.Add(value.Copy)
            Else
                Me.dsLocal.Tables.Remove(value.TableName)
                Me.dsLocal.Tables.Add(value.Copy)

            End If

        End Set
    End Property

    Public Property ControlKeyGUID As Guid
    Public Property WorkCenterGUID As Guid
    Public Property TimeFrame As Integer
    Public Property PositionInTimeFrame As Integer
    Public Property TitleText As String
    Public Property IsOptional As Boolean
    Public Property IsDirty As Boolean
    Public Property Name As String
    Public Property SendTo As ModelUserDisplay
    Public Property AttnMsg As String
    ''' <summary>
    ''' This flag is used to determine whether a workcenter is active or not.  
    ''' It gets de-activated once it has been started.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property IsActive As Boolean
    Public Property UserAttention As String
    ''' <summary>
    ''' Set only by the constructor.
    ''' </summary>
    Public ReadOnly IsRequiredInWorkFlow As Boolean
    Public Property IsAccessibleByCurrentUser As Boolean
    Public Property WorkOrderTimeRecord As clsWorkOrderTimeRecord
    Public Property RecordingTime As Boolean
    Public ReadOnly WorkOrder As clsWorkOrder
    Dim m_lstAuthorizedUsers As List(Of ModelUserDisplay)

    ''' <summary>
    ''' Needs a non-null WorkOrder. The list is built by the work order's LoadManager for this
    ''' work center on every call.
    ''' </summary>
    Public Function GetAuthorizedUsers() As List(Of ModelUserDisplay)
        Return Me.WorkOrder.LoadManager.LoadUserList(Me)


    End Function
End Class
