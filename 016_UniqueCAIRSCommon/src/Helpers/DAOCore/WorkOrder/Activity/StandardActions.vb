' Records a note against a work order as an activity row. The static entry points create a
' short-lived WorkOrderActivityManager for each call. The manager loads the order and builds an
' activity DTO stamped with the current time, the user, the order status and, when one is found,
' the active work center. It then inserts that DTO. The manager creates its three commands in its
' constructor and releases them on dispose.
Imports Unique.CAIRS.Common.Helpers.DAOCore.WorkOrder.Activity
Imports Unique.CAIRS.Common.Helpers.Table.WorkOrder
Imports Unique.DTO.Table.WorkOrderActivity
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass
Imports Unique.CoreBase.Root.DAOCore

Namespace Helpers.DAOCore.WorkOrder.Activity
	Public Class StandardActions
		Public Shared Sub LogWorkOrderActivity(ByVal p_userPrivs As Privileges, ByVal workOrderGuid As Guid, ByVal message As String)
			' The Using block disposes the manager, and with it its commands, even when the insert
			' throws.
			Using wkOrderActivity = New WorkOrderActivityManager(p_userPrivs)
				wkOrderActivity.LogWorkOrderActivity(workOrderGuid, message)
			End Using
		End Sub

		Public Shared Sub LogWorkOrderActivity(ByVal p_userPrivs As Privileges, ByVal workOrderGuid As Guid, ByVal message As String,
											   ByVal logSource As LogSource)
			Using wkOrderActivity = New WorkOrderActivityManager(p_userPrivs)
				wkOrderActivity.LogWorkOrderActivity(workOrderGuid, message, logSource)
			End Using
		End Sub
	End Class

	Public Class WorkOrderActivityManager : Inherits DisposableBase
		''' <summary>
		''' Supplies the UserGUID written on every activity this manager logs.
		''' </summary>
		Private m_userPrivs As Privileges

		Private CmdSelectOrder As DAODataCommand.StandardLoadSingle(Of Dto.Table.WorkOrderMain.DTOBasic)
		Private CmdInsertActivity As DAODataCommand.StandardInsert(Of Dto.Table.WorkOrderActivity.DTOBasic)
		Private CmdLookupActiveWorkCenter As WorkOrderActiveWorkCenterLookup

		Public Sub New(ByVal p_userPrivs As Privileges)
			InitCommands()
			m_userPrivs = p_userPrivs
		End Sub

		Public Sub LogWorkOrderActivity(ByVal workOrderGuid As Guid, ByVal message As String)
			' Calls without a source are logged as LogSource.General.
			LogWorkOrderActivity(workOrderGuid, message, LogSource.General)
		End Sub

		Public Sub LogWorkOrderActivity(ByVal workOrderGuid As Guid, ByVal message As String, ByVal logSource As LogSource)
			' The order is read first because the activity copies the order's GUID and current
			' status.
			Dim myDtoOrder = CmdSelectOrder.ForceLoadDataByGuid(workOrderGuid)
			Dim dtoActivity = CreateActivityDTO(myDtoOrder, message, logSource)

			CmdInsertActivity.Insert(dtoActivity)
		End Sub

		Private Function CreateActivityDTO(ByVal dtoOrder As Dto.Table.WorkOrderMain.DTOBasic, ByVal message As String, ByVal logSource As LogSource) As Dto.Table.WorkOrderActivity.DTOBasic
			' The DTO is taken from the insert command so that it has the shape that command
			' inserts.
			Dim myDTO = CmdInsertActivity.NewDTO
			myDTO.GUID = Guid.NewGuid
			' Date.Now stamps the activity with local server time.
			myDTO.ActivityDate = Date.Now
			myDTO.ActivityNote = message
			myDTO.OrderGUID = dtoOrder.GUID
			myDTO.OrderStatus = dtoOrder.CurrentStatus
			myDTO.SrcCode = logSource
			myDTO.UserGUID = m_userPrivs.UserGUID

			' When no active work center is found, the work center fields keep the values NewDTO
			' gave them.
			Dim dtoWrkCenter = CmdLookupActiveWorkCenter.TryLoadFirstActive(dtoOrder.GUID)
			If dtoWrkCenter IsNot Nothing Then
				myDTO.OrderWorkCenterGUID = dtoWrkCenter.GUID
				myDTO.WorkCenterStatus = dtoWrkCenter.CurrentStatus
			End If

			Return myDTO
		End Function

		Private Sub InitCommands()
			CmdSelectOrder = New DAODataCommand.StandardLoadSingle(Of Dto.Table.WorkOrderMain.DTOBasic)()
			CmdInsertActivity = New DAODataCommand.StandardInsert(Of Dto.Table.WorkOrderActivity.DTOBasic)()
			CmdLookupActiveWorkCenter = New WorkOrderActiveWorkCenterLookup
		End Sub

		Private Sub DisposeCommands()
			ObjectHelper.DisposeExistingObject(CmdSelectOrder)
			CmdSelectOrder = Nothing

			ObjectHelper.DisposeExistingObject(CmdInsertActivity)
			CmdInsertActivity = Nothing

			ObjectHelper.DisposeExistingObject(CmdLookupActiveWorkCenter)
			CmdLookupActiveWorkCenter = Nothing

		End Sub

		Protected Overrides Sub DoDispose()
			DisposeCommands()
		End Sub
	End Class
End Namespace
