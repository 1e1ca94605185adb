' Records work order activity entries through the controller. A logger is bound to one work order
' GUID and a log source. Each LogMessage call asks the controller for an empty activity data set
' and fills one new row from the logger's state, the current user and the optional work center. It
' then sends the same model state back as an insert.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Framework.SystemSetting.Data
Imports Unique.Utilities
Imports TCF.Users

Public Class clsWorkOrderActivityLogger
    ''' <summary>
    ''' Left at the enum's default value when the single-argument constructor is used.
    ''' </summary>
    Private m_SrcCode As Unique.DTO.Table.WorkOrderActivity.LogSource
    Private m_WorkOrderGUID As Guid


    Public Sub New(ByVal woGUID As Guid)
        m_WorkOrderGUID = woGUID
    End Sub

    Public Sub New(ByVal woGUID As Guid, ByVal SrcCode As Unique.DTO.Table.WorkOrderActivity.LogSource)
        m_WorkOrderGUID = woGUID
        m_SrcCode = SrcCode
    End Sub

    Public Property SourceCode() As Unique.DTO.Table.WorkOrderActivity.LogSource
        Get
            Return m_SrcCode
        End Get
        Set(ByVal value As Unique.DTO.Table.WorkOrderActivity.LogSource)
            m_SrcCode = value
        End Set
    End Property
    Public Property WorkOrderGUID() As Guid
        Get
            Return m_WorkOrderGUID
        End Get
        Set(ByVal value As Guid)
            m_WorkOrderGUID = value
        End Set
    End Property

    Public Sub LogMessage(ByVal msg As String, ByVal m_WorkOrderStatus As WorkOrderMain.CurrentStatus, Optional ByVal m_ActiveWorkCenter As clsWorkCenter = Nothing)
        Dim wfa As New WorkOrderActivity
        ' The same ModelState object carries both controller calls: the BEGIN action returns the
        ' data set in its HashTable, and after the row is added its ActionKey is switched to the
        ' insert action so the second transfer stores that row.
        Dim mdlstate As New ModelState("WorkOrderActivity.INSERT.BEGIN")
        Try
            WinController.TransferControl(mdlstate)
        Catch ex As Exception
            Throw New Exception(ex.Message, ex)
        End Try

        Dim ds As DataSet = mdlstate.HashTable("DataSet")
        Dim tbl As DataTable = ds.Tables(0)
        Dim dr As DataRow = tbl.NewRow

        dr(wfa.Fn(WorkOrderActivity.Fields.GUID)) = Guid.NewGuid
        ' Stamped with the local clock at the moment of the call.
        dr(wfa.Fn(WorkOrderActivity.Fields.Activity_Date)) = Now
        dr(wfa.Fn(WorkOrderActivity.Fields.SrcCode)) = m_SrcCode
        dr(wfa.Fn(WorkOrderActivity.Fields.OrderGUID)) = m_WorkOrderGUID

        dr(wfa.Fn(WorkOrderActivity.Fields.UserGUID)) = ApplicationData.Privileges.UserGUID

        ' Without a work center the row gets a null work center GUID and the Draft status in place
        ' of a work center status.
        If Not m_ActiveWorkCenter Is Nothing Then
            dr(wfa.Fn(WorkOrderActivity.Fields.OrderWorkCenterGUID)) = m_ActiveWorkCenter.ControlKeyGUID
            dr(wfa.Fn(WorkOrderActivity.Fields.Work_Center_Status)) = m_ActiveWorkCenter.WorkCenterStatus
        Else
            dr(wfa.Fn(WorkOrderActivity.Fields.OrderWorkCenterGUID)) = DBNull.Value
            dr(wfa.Fn(WorkOrderActivity.Fields.Work_Center_Status)) = WorkOrderMain.CurrentStatus.Draft
        End If
        dr(wfa.Fn(WorkOrderActivity.Fields.Order_Status)) = m_WorkOrderStatus
        dr(wfa.Fn(WorkOrderActivity.Fields.Activity_Note)) = msg

        tbl.Rows.Add(dr)
        mdlstate.ActionKey = "WorkOrderActivity.INSERT"

        Try
            WinController.TransferControl(mdlstate)
        Catch ex As Exception
            Throw New Exception("Not able to update activity record, notify system administrator.")
        End Try

    End Sub

End Class
