Imports System.Data
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.DAO.WorkOrder

Public Class WorkOrderLogTime
  Inherits DAOBase
  Private Shared m_actionClass As CAIRS.Common.Actions.WorkOrderLogTime

  Public Sub New()
    MyBase.New(Settings)
  End Sub

  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New CAIRS.Common.Actions.WorkOrderLogTime
    Dim daoSettings As New DAOBaseHelper(m_actionClass, "WorkOrderLogTime")
    daoSettings.SourceSchema = New CAIRS.Common.Schema.WorkOrderLogTime
    ' Links each log time record to its parent work order through Work_Order_Guid.
    daoSettings.ParentGuidFieldName = CAIRS.Common.Schema.WorkOrderLogTime.Fields.WorkOrderGUID.ToString
    ' Lists are ordered by End_Time.
    daoSettings.PrimarySortField = CAIRS.Common.Schema.WorkOrderLogTime.Fields.Date_Added.ToString
    daoSettings.Displays.InsertUpdate = Common.Display.Keys.WorkOrderLogTime.InsertUpdate
    daoSettings.Displays.ListClass = m_actionClass.DisplayList

    Return daoSettings
  End Function

  Protected Overloads Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
    With p_modelState
      Select Case .ActionKey
        ' This key lists the time slips of one work order. Every other key goes to the base
        ' handling, including the plain list, which is unfiltered.
        Case "WorkOrderLogTime.LIST" : PullTimeSlips(p_modelState)
        Case Else
          MyBase.ManageCustomActionKey(p_modelState)
      End Select
    End With
  End Sub

  ''' <summary>
  ''' Lists all work order logtime records regardless if a work order
  ''' has been defined or not.
  ''' </summary>
  ''' <param name="p_modelState"></param>
  ''' <remarks></remarks>
  Protected Overrides Sub DoList(ByVal p_modelState As Unique.Utilities.ModelState)
    'Just need to call the base class in this instance.
    MyBase.DoList(p_modelState)
  End Sub


  Protected Overrides Sub DoInsert(ByVal p_modelState As Unique.Utilities.ModelState)
    MyBase.DoInsert(p_modelState)
  End Sub


  Protected Overrides Sub DoUpdate(p_modelState As ModelState)
    MyBase.DoUpdate(p_modelState)
  End Sub

  ''' <summary>
  ''' Lists the logtime records of the work order whose guid is
  ''' given in the model state.
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub PullTimeSlips(ByVal p_modelState As ModelState)
    Dim workorderlogtime As New CAIRS.Common.Schema.WorkOrderLogTime


    Dim group As New Group(SearchOperator.[AND])

    ' The work order guid is read from the model state's hash table under WORK_ORDER_GUID, the
    ' key imported from WorkOrder.
    Dim workorderguid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable(WORK_ORDER_GUID))


    ' This single equality item on Work_Order_Guid is the only condition in the And group.
    group.AddItemToSearch(New Item(workorderlogtime.Fn(CAIRS.Common.Schema.WorkOrderLogTime.Fields.WorkOrderGUID, True), _
                                   "=", workorderguid, DbType.Guid, "", Nothing))

    ' This overload applies the group, so only rows of that work order are returned.
    DoList(p_modelState, group)
  End Sub
End Class
