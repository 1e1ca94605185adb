' Holds one work order loaded through a ModelState round trip and moves its work centers through
' time frames. A load, blocking or async, fills the model state's DataSet, from which the work
' order info, one clsWorkCenter per WorkCenterView row and each center's data-element table are
' built. Status lives in two places, the clsWorkCenter objects and the DataSet rows.
' SetWorkCenterStatus writes both, while some methods change only the objects and rely on
' SaveWorkCenters copying them back during Save. Many members read row 0 of the WorkOrderStatic
' view, so a load must finish before they are used.
Imports Unique.Cairs
Imports Unique.Framework.Env
Imports Unique.Framework.SystemSetting.Data
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Enterprise.WPF.Interface
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.Utilities

<Serializable()>
Public Class clsWorkOrder
    ''' <summary>
    ''' Request and response carrier for every WinController round trip of this order. On load its
    ''' HashTable supplies WorkOrderGUID, DataSet and HasPackages, and on save it receives DataSet.
    ''' The async completion replaces it with the returned instance.
    ''' </summary>
    Private m_ModelState As ModelState
    Private AppData As ApplicationData
    ''' <summary>
    ''' GUIDs of the work centers the current user may access; BuildWorkCenterObjects tests each
    ''' center against this set to fill IsAccessibleByCurrentUser.
    ''' </summary>
    Private m_workCenter As HashSet(Of Guid)

    ''' <summary>
    ''' Only stores the inputs and reads WorkOrderGUID from the model state; nothing is loaded until
    ''' LoadWorkOrderData or LoadWorkOrderDataAsync runs.
    ''' </summary>
    Public Sub New(
        ByVal modelState As ModelState,
        p_workCenter As HashSet(Of Guid),
        p_loadManager As WorkOrderLegacyLoadManager)

        Me.LoadManager = p_loadManager
        m_ModelState = modelState
        m_WorkOrderGUID = GuidHelper.ObjectToGuid(modelState.HashTable("WorkOrderGUID"))
        m_workCenter = p_workCenter
    End Sub

    ''' <summary>
    ''' Blocking load: the transfer fills m_ModelState in place. Any transfer exception is rethrown
    ''' wrapped before the DataSet is read, so objects are built only after a transfer that did not
    ''' throw.
    ''' </summary>
    Public Sub LoadWorkOrderData()
        Try
            WinController.TransferControl(m_ModelState)
        Catch ex As Exception
            Throw New Exception("Failed to load: ", ex)
        End Try
        LoadWorkOrderDataCompleted(Me, m_ModelState)
    End Sub
    ''' <summary>
    ''' Starts a non-blocking load whose result arrives in LoadWorkOrderDataAsyncCompleted; callers
    ''' should wait for WorkOrderDataLoaded before using any data-backed member.
    ''' </summary>
    Public Sub LoadWorkOrderDataAsync()
        WinController.TransferControlAsync(m_ModelState, AddressOf LoadWorkOrderDataAsyncCompleted)
    End Sub
    Public Event WorkOrderDataLoaded(sender As Object, e As AfterDataLoadedAsyncEventArgs)
    ''' <summary>
    ''' The returned state replaces the stored one first, because LoadWorkOrderDataCompleted reads
    ''' m_ModelState rather than its parameter. Objects are built only when the returned state
    ''' carries no exception, yet the event is raised either way, with Successful telling the
    ''' listener which case occurred. An error while building is shown in an error form and not
    ''' rethrown, and in that case the event is not raised.
    ''' </summary>
    Private Sub LoadWorkOrderDataAsyncCompleted(sender As Object, modelLoaded As ModelState)
        Try
            m_ModelState = modelLoaded
            Dim ee As New AfterDataLoadedAsyncEventArgs
            ee.ModelState = m_ModelState
            ee.Successful = m_ModelState.Exception Is Nothing
            If ee.Successful = True Then
                LoadWorkOrderDataCompleted(sender, modelLoaded)
            End If
            RaiseEvent WorkOrderDataLoaded(Me, ee)
        Catch ex As Exception
            Dim e As New Exception("Failed to load work order data.  Some elements of the work order failed to load.", ex)
            DisplayMessage.ShowErrorForm(Nothing, e, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub
    ''' <summary>
    ''' Order matters: the DataSet must be taken from the hash table before LoadWorkOrderInfo and
    ''' BuildWorkCenterObjects run, because both read it.
    ''' </summary>
    Private Sub LoadWorkOrderDataCompleted(sender As Object, modelLoaded As ModelState)
        m_DataSet = m_ModelState.HashTable("DataSet")
        LoadWorkOrderInfo()
        BuildWorkCenterObjects()
        m_HasPackage = m_ModelState.HashTable("HasPackages")
    End Sub
    Public Property LoadManager() As WorkOrderLegacyLoadManager

    Private m_WorkOrderInfo As WorkOrderInfo
    Private m_WorkOrderGUID As Guid
    ''' <summary>
    ''' CheckForOtherUpdates and IsDataCompleteInWorkCenter dereference this directly, so they
    ''' expect an active center to be set; FindFirstOpenWorkCenter assigns it.
    ''' </summary>
    Private m_ActiveWorkCenter As clsWorkCenter
    Private m_DataSet As DataSet
    Private m_WorkCenters As List(Of clsWorkCenter)
    Private m_CustomDropDownValues As DataSet
    Private m_RelatedRecords As DataSet
    Private m_ShowingCompleteOnly As Boolean
    Private m_ShowingRequiredOnly As Boolean
    Private m_HasPackage As Boolean

    ''' <summary>
    ''' Exposes the current model state, which after an async load is the instance the controller
    ''' returned.
    ''' </summary>
    Public ReadOnly Property ModelStateLoadOrder As ModelState
        Get
            Return m_ModelState
        End Get
    End Property

    Public Property WorkOrderInfo As WorkOrderInfo
        Get
            Return m_WorkOrderInfo
        End Get
        Set(value As WorkOrderInfo)
            m_WorkOrderInfo = value
        End Set
    End Property

    Public Property WorkOrderGUID As Guid
        Get
            Return m_WorkOrderGUID
        End Get
        Set(value As Guid)
            m_WorkOrderGUID = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the status column of row 0 of the WorkOrderStatic view. The setter changes
    ''' only the DataSet, which reaches storage on the next Save.
    ''' </summary>
    Public Property CurrentWOStatus As WorkOrderMain.CurrentStatus
        Get
            Dim wov As New View.WorkOrderStatic
            Dim WorkOrderTable As DataTable = m_DataSet.Tables(wov.ViewName)
            Return CType(WorkOrderTable.Rows(0)(wov.Fn(View.WorkOrderStatic.Fields.Current_Status)), WorkOrderMain.CurrentStatus)
        End Get
        Set(value As WorkOrderMain.CurrentStatus)
            Dim wov As New View.WorkOrderStatic
            Dim WorkOrderTable As DataTable = m_DataSet.Tables(wov.ViewName)
            WorkOrderTable.Rows(0)(wov.Fn(View.WorkOrderStatic.Fields.Current_Status)) = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the note of the first WorkOrderActivity row, or an empty string when that table has
    ''' no rows.
    ''' </summary>
    Public ReadOnly Property ExtraHoldCancelledInfo As String
        Get
            Dim wov As New WorkOrderActivity

            Dim act As DataTable = m_DataSet.Tables(wov.TableName)
            If act.Rows.Count > 0 Then
                ExtraHoldCancelledInfo = act.Rows(0)(wov.Fn(WorkOrderActivity.Fields.Activity_Note, False))
            Else
                ExtraHoldCancelledInfo = String.Empty
            End If
        End Get
    End Property

    Public Property CloseDate As DateTime
        Get
            Dim wov As New View.WorkOrderStatic
            Dim workOrderTable As DataTable = m_DataSet.Tables(wov.ViewName)
            Return workOrderTable.Rows(0)(wov.Fn(View.WorkOrderStatic.Fields.Close_Date))
        End Get
        Set(value As DateTime)
            Dim wov As New View.WorkOrderStatic
            Dim WorkOrderTable As DataTable = m_DataSet.Tables(wov.ViewName)
            ' The year 9999 value and Nothing (DateTime's default, 1 January 0001) are both stored
            ' as DBNull, so assigning Nothing, as ReopenWorkOrder does, clears the close date.
            If value.Year = 9999 OrElse value = Nothing Then
                WorkOrderTable.Rows(0)(wov.Fn(View.WorkOrderStatic.Fields.Close_Date)) = DBNull.Value
            Else
                WorkOrderTable.Rows(0)(wov.Fn(View.WorkOrderStatic.Fields.Close_Date)) = value
            End If
        End Set
    End Property

    Public Property ActiveWorkCenter As clsWorkCenter
        Get
            Return m_ActiveWorkCenter
        End Get
        Set(value As clsWorkCenter)
            m_ActiveWorkCenter = value
        End Set
    End Property

    Public Property MainDataSet As DataSet
        Get
            Return m_DataSet
        End Get
        Set(value As DataSet)
            m_DataSet = value
        End Set
    End Property

    Public Property WorkCenterList As List(Of clsWorkCenter)
        Get
            Return m_WorkCenters
        End Get
        Set(value As List(Of clsWorkCenter))
            m_WorkCenters = value
        End Set
    End Property

    Public Property CustomDropDownValues As DataSet
        Get
            Return m_CustomDropDownValues
        End Get
        Set(value As DataSet)
            m_CustomDropDownValues = value
        End Set
    End Property

    Public Property RelatedRecords As DataSet
        Get
            Return m_RelatedRecords
        End Get
        Set(value As DataSet)
            m_RelatedRecords = value
        End Set
    End Property

    Public Property ShowCompleteOnly As Boolean
        Get
            Return m_ShowingCompleteOnly
        End Get
        Set(value As Boolean)
            m_ShowingCompleteOnly = value
        End Set
    End Property
    Public Property ShowRequiredOnly As Boolean
        Get
            Return m_ShowingRequiredOnly
        End Get
        Set(value As Boolean)
            m_ShowingRequiredOnly = value
        End Set
    End Property
    Public Property HasPackages As Boolean
        Get
            Return m_HasPackage
        End Get
        Set(value As Boolean)
            m_HasPackage = value
        End Set
    End Property

    Private m_CurrentTimeFrame As Integer
    ''' <summary>
    ''' Mirrors the Current_Time_Frame column. UpdateWorkOrderTimeFrame writes both together, while
    ''' this setter changes only the field.
    ''' </summary>
    Public Property CurrentTimeFrame As Integer
        Get
            Return m_CurrentTimeFrame
        End Get
        Set(value As Integer)
            m_CurrentTimeFrame = value
        End Set
    End Property

    ''' <summary>
    ''' Only a Completed or Cancelled order changes. It becomes Active, its close date is cleared,
    ''' and each non-optional center in the highest non-optional frame is set Active. Example:
    ''' non-optional centers in frames 1 to 3 plus an optional one in frame 4 give 3, so the frame-3
    ''' centers reopen. Centers change on the objects only; SaveWorkCenters copies them to rows
    ''' during Save, which runs whatever the status was.
    ''' </summary>
    Public Sub ReopenWorkOrder()
        If Me.CurrentWOStatus = WorkOrderMain.CurrentStatus.Completed Or
                Me.CurrentWOStatus = WorkOrderMain.CurrentStatus.Cancelled Then
            Me.CurrentWOStatus = WorkOrderMain.CurrentStatus.Active
            Me.CloseDate = Nothing
            Dim maxActiveFrame As Integer = Me.MaxTimeFrame(True)
            For Each workCenter As clsWorkCenter In WorkCenterList
                If workCenter.IsOptional = False And workCenter.TimeFrame = maxActiveFrame Then
                    workCenter.WorkCenterStatus = WorkOrderMain.CurrentStatus.Active
                End If
            Next
        End If
        Me.Save()
    End Sub

    ''' <summary>
    ''' Copies edited values into both the WorkOrderField table and the WorkOrderDataField view,
    ''' matching rows by each input row's FieldGUID. Text longer than 80 characters goes into
    ''' ExtendedValue and Value is cleared; otherwise the reverse happens, so only one column holds
    ''' the text. Example: an 81-character entry lands in ExtendedValue. View rows are addressed
    ''' with WorkOrderField column names, so both must share those names. UpdateWorkCenterDataTable
    ''' refreshes a center's DataElements afterwards.
    ''' </summary>
    Public Sub updateDataItems(dt As DataTable)
        For Each row As DataRow In dt.Rows
            Dim msguid As Guid = row("FieldGUID")

            Dim wo As New WorkOrderField
            For Each wow As DataRow In m_DataSet.Tables(wo.TableName).Rows
                If wow(wo.Fn(WorkOrderField.Fields.GUID, False)).ToString = msguid.ToString Then
                    If Len(row(wo.Fn(WorkOrderField.Fields.Value, False)).ToString) > 80 Then

                        wow(wo.Fn(WorkOrderField.Fields.ExtendedValue, False)) = row(wo.Fn(WorkOrderField.Fields.Value, False))
                        wow(wo.Fn(WorkOrderField.Fields.Value, False)) = Nothing
                    Else

                        wow(wo.Fn(WorkOrderField.Fields.Value, False)) = row(wo.Fn(WorkOrderField.Fields.Value, False))
                        wow(wo.Fn(WorkOrderField.Fields.ExtendedValue, False)) = Nothing
                    End If
                End If
            Next
            Dim wod As New WorkOrderDataField
            For Each row2 As DataRow In m_DataSet.Tables(wod.ViewName).Rows
                If row2(wod.Fn(WorkOrderDataField.Fields.GUID)).ToString = msguid.ToString Then
                    If Len(row(wo.Fn(WorkOrderField.Fields.Value, False)).ToString) > 80 Then
                        row2(wo.Fn(WorkOrderField.Fields.ExtendedValue, False)) = row(wo.Fn(WorkOrderField.Fields.Value, False))
                        row2(wo.Fn(WorkOrderField.Fields.Value, False)) = Nothing

                    Else
                        row2(wo.Fn(WorkOrderField.Fields.Value, False)) = row(wo.Fn(WorkOrderField.Fields.Value, False))
                        row2(wo.Fn(WorkOrderField.Fields.ExtendedValue, False)) = Nothing
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Returns the non-optional centers in frames before the given one; frame 0 yields an empty
    ''' list. Example: 3 returns frames 1 and 2, and frame 0 if any center has it. Converting to
    ''' Byte raises OverflowException for values outside 0 to 255.
    ''' </summary>
    Public Function GetPreviousWorkCenters(currentTimeFrame As Integer) As List(Of clsWorkCenter)
        Dim wcList As New List(Of clsWorkCenter)
        Dim wcView As New View.WorkCenterView
        Dim curTF As Byte = CType(currentTimeFrame, Byte)
        If curTF > 0 Then
            wcList = BuildWorkCenterList(curTF, "B")
        End If
        Return wcList
    End Function


    ''' <summary>
    ''' Returns the non-optional centers in the given frame and later ones. The result is empty when
    ''' the frame exceeds the highest frame of any center, optional ones included. Example: with
    ''' frames up to 4, passing 2 returns frames 2 to 4.
    ''' </summary>
    Public Function GetFutureWorkCenters(currentTimeFrame As Integer) As List(Of clsWorkCenter)
        Dim wcList As New List(Of clsWorkCenter)
        Dim wcView As New View.WorkCenterView
        Dim curTF As Byte = CType(currentTimeFrame, Byte)
        If curTF <= MaxTimeFrame(False) Then

            wcList = BuildWorkCenterList(curTF, "F")
        End If
        Return wcList
    End Function


    ''' <summary>
    ''' An active center with an empty name counts as none. VB string comparison treats a Nothing
    ''' name as empty too.
    ''' </summary>
    Public Function GetCurrentWorkCenter() As clsWorkCenter
        If m_ActiveWorkCenter IsNot Nothing AndAlso m_ActiveWorkCenter.Name <> "" Then
            Return m_ActiveWorkCenter
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Creates a new logger on each call. The logged status is read from the DataSet at call time,
    ''' so a status change made before logging is recorded with its new value.
    ''' </summary>
    Public Sub LogWorkOrderActivity(ByVal msg As String, Optional ByVal srcCode As Unique.DTO.Table.WorkOrderActivity.LogSource = Unique.DTO.Table.WorkOrderActivity.LogSource.Admin)
        Dim lgr As clsWorkOrderActivityLogger
        lgr = New clsWorkOrderActivityLogger(m_WorkOrderGUID)
        lgr.SourceCode = srcCode
        If m_ActiveWorkCenter IsNot Nothing Then
            lgr.LogMessage(msg, GetWorkOrderStatus(m_WorkOrderGUID), m_ActiveWorkCenter)
        Else
            lgr.LogMessage(msg, GetWorkOrderStatus(m_WorkOrderGUID), Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Steps run in order. Center objects are copied into rows, the action key defaults to
    ''' WorkOrder.UPDATE, WorkOrderCompLastActionView rows are cleared so they are not sent, and the
    ''' DataSet and GUID go into the hash table. AcceptChanges runs only after the transfer returns
    ''' without throwing. On failure the row changes stay pending and a later Save sends them again.
    ''' </summary>
    Public Sub Save(Optional ByVal saveActionKey As String = Nothing)
        SaveWorkCenters()
        m_ModelState.ActionKey = If(String.IsNullOrEmpty(saveActionKey), "WorkOrder.UPDATE", saveActionKey)
        If m_DataSet.Tables.Contains("WorkOrderCompLastActionView".ToString) Then
            m_DataSet.Tables("WorkOrderCompLastActionView".ToString).Clear()
        End If

        If m_ModelState.HashTable("DataSet") Is Nothing Then
            m_ModelState.HashTable.Add("DataSet", m_DataSet)
        Else
            m_ModelState.HashTable("DataSet") = m_DataSet
        End If

        ' WorkOrderGUID is added only when missing. An existing entry is kept even if the
        ' WorkOrderGUID property was reassigned since.
        If m_ModelState.HashTable("WorkOrderGUID") Is Nothing Then
            m_ModelState.HashTable.Add("WorkOrderGUID", m_WorkOrderGUID)
        End If
        Try
            WinController.TransferControl(m_ModelState)
        Catch ex As Exception
            Throw New Exception("Save did not work, notify system administrator.", ex)
        End Try
        m_DataSet.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Pushes each center object's status and optional flag into its matching WorkCenterView row.
    ''' Recipient and message are copied only when SendTo is set, so a cleared SendTo leaves the
    ''' row's earlier recipient as it was.
    ''' </summary>
    Private Sub SaveWorkCenters()
        Dim wcView As New WorkCenterView
        Dim wcTable As DataTable = m_DataSet.Tables(wcView.ViewName)

        For Each wc As clsWorkCenter In WorkCenterList
            Dim targetWorkCenter As Guid = wc.ControlKeyGUID
            Dim targetWCStatus As WorkOrderMain.CurrentStatus = wc.WorkCenterStatus
            For Each wcRow As DataRow In wcTable.Rows
                If wcRow(wcView.Fn(WorkCenterView.Fields.WorkCenterGUID)).ToString = targetWorkCenter.ToString Then
                    wcRow(wcView.Fn(WorkCenterView.Fields.Current_Status)) = targetWCStatus
                    wcRow(wcView.Fn(WorkCenterView.Fields.IsOptional)) = wc.IsOptional
                    If wc.SendTo IsNot Nothing Then
                        wcRow(wcView.Fn(WorkCenterView.Fields.SentToUserGUID)) = wc.SendTo.GUID
                        wcRow(wcView.Fn(WorkCenterView.Fields.AttnMsg)) = wc.AttnMsg
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Row 0 holds this order, and it is the row written whatever GUID is passed.
    ''' </summary>
    Public Sub SetWorkOrderStatus(ByVal workOrderGUID As Guid, ByVal newStatus As WorkOrderMain.CurrentStatus)
        Dim wov As New View.WorkOrderStatic
        Dim workOrderTable As DataTable = m_DataSet.Tables(wov.ViewName)
        Dim woRow As DataRow = workOrderTable.Rows(0)
        woRow(wov.Fn(View.WorkOrderStatic.Fields.Current_Status)) = newStatus
    End Sub
    Public Function GetWorkOrderStatus(ByVal workOrderGUID As Guid) As WorkOrderMain.CurrentStatus
        Dim wov As New View.WorkOrderStatic
        Dim workOrderTable As DataTable = m_DataSet.Tables(wov.ViewName)
        Dim woRow As DataRow = workOrderTable.Rows(0)
        Return woRow(wov.Fn(View.WorkOrderStatic.Fields.Current_Status))
    End Function

    ''' <summary>
    ''' Returns the time frame of the first center whose ControlKeyGUID matches, or 0 when none
    ''' matches.
    ''' </summary>
    Public Function GetTargetTF(wcGUID As Guid) As Byte
        Dim wcView As New View.WorkCenterView
        Dim wcTable As DataTable = m_DataSet.Tables(wcView.ViewName)
        Dim targetTF As Byte = 0
        For Each wc As clsWorkCenter In WorkCenterList
            If wc.ControlKeyGUID = wcGUID Then
                targetTF = wc.TimeFrame
                Exit For
            End If
        Next
        Return targetTF
    End Function

    ''' <summary>
    ''' Updates both the center object, also flagging it dirty, and its WorkCenterView row, so
    ''' objects and DataSet agree. Each loop stops at its first match.
    ''' </summary>
    Public Sub SetWorkCenterStatus(ByVal workCenterGUID As Guid, ByVal newStatus As WorkOrderMain.CurrentStatus)
        Dim wcView As New WorkCenterView
        Dim wcTable As DataTable = m_DataSet.Tables(wcView.ViewName)

        For Each wc As clsWorkCenter In WorkCenterList
            If wc.ControlKeyGUID = workCenterGUID Then
                wc.WorkCenterStatus = newStatus
                wc.IsDirty = True
                Exit For
            End If
        Next

        For Each wcRow As DataRow In wcTable.Rows
            Dim wcId As Guid = wcRow(wcView.Fn(WorkCenterView.Fields.WorkCenterGUID))
            If wcId = workCenterGUID Then
                wcRow(wcView.Fn(WorkCenterView.Fields.Current_Status)) = newStatus
                Exit For
            End If
        Next

    End Sub
    ''' <summary>
    ''' GUIDs arrive as strings and are matched against Guid.ToString output, which is lowercase and
    ''' hyphenated, so an uppercase or braced targetWorkCenterGUID matches nothing. New Guid parses
    ''' userGUID for the row and throws FormatException on bad text. The object receives only the
    ''' GUID and the display name.
    ''' </summary>
    Public Sub SetWorkCenterSendTo(ByVal userGUID As String, ByVal fullUserName As String, ByVal targetWorkCenterGUID As String, ByVal AttnMsg As String)
        Dim wcView As New WorkCenterView
        Dim wcTable As DataTable = m_DataSet.Tables(wcView.ViewName)

        For Each wc As clsWorkCenter In m_WorkCenters
            If wc.ControlKeyGUID.ToString = targetWorkCenterGUID Then
                wc.SendTo = New Unique.Framework.Security.Model.ModelUserDisplay() With {.GUID = GuidHelper.ObjectToGuid(userGUID), .FullDisplayName = fullUserName}
                wc.AttnMsg = AttnMsg
                Exit For
            End If
        Next

        For Each wcRow As DataRow In wcTable.Rows
            Dim wcId As String = wcRow(wcView.Fn(WorkCenterView.Fields.WorkCenterGUID)).ToString
            If wcId = targetWorkCenterGUID Then
                wcRow(wcView.Fn(WorkCenterView.Fields.SentToUserGUID)) = New Guid(userGUID)
                wcRow(wcView.Fn(WorkCenterView.Fields.AttnMsg)) = AttnMsg
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Finds the center by name and frame, makes it non-optional, then compares its frame with the
    ''' active center's, or with 0 when none is active. Example, active frame 3: newTF 2 sends the
    ''' order back to frame 2 and sets the center Active; newTF 3 only sets it Active; newTF 4
    ''' leaves its status unchanged. When no center matches, Guid.Empty is used and False is
    ''' returned.
    ''' </summary>
    Public Function ActivateWorkCenter(wcName As String, newTF As Integer) As Boolean
        Dim reactivated As Boolean = False
        Dim wcView As New View.WorkCenterView
        Dim oldTF As Integer
        Dim newWCGUID As Guid = Guid.Empty
        For Each wc As clsWorkCenter In WorkCenterList
            If wc.Name = wcName And wc.TimeFrame = newTF Then
                wc.IsOptional = False
                newWCGUID = wc.ControlKeyGUID
                reactivated = True
                Exit For
            End If
        Next
        If m_ActiveWorkCenter IsNot Nothing Then
            oldTF = m_ActiveWorkCenter.TimeFrame
        End If
        If oldTF > newTF Then
            SendWorkOrderBack(wcName, newWCGUID.ToString)
            UpdateWorkOrderTimeFrame(CType(newTF, Byte))
        End If
        If newTF <= oldTF Then
            SetWorkCenterStatus(newWCGUID, WorkOrderMain.CurrentStatus.Active)
        End If

        Return reactivated
    End Function
    ''' <summary>
    ''' With no active center, the target is simply set Active. Otherwise, when ResetIntermediateWC
    ''' is True, centers not already Skipped in every frame from the target's to the current one
    ''' become Pending. Then unfinished current-frame centers become Skipped, the order's frame
    ''' moves to the target's, and the target becomes Active. Example: current 3, target 1, with
    ''' reset: frames 1 to 3 go Pending, frame 3 then goes Skipped, and the frame becomes 1. All
    ''' paths return True, and a malformed GUID string throws FormatException.
    ''' </summary>
    Public Function SendWorkOrderBack(wcName As String, workCenterGUID As String, Optional ResetIntermediateWC As Boolean = False) As Boolean
        Dim success As Boolean = True
        Dim wcView As New View.WorkCenterView
        Dim wcTable As DataTable = m_DataSet.Tables(wcView.ViewName)
        Dim targetWorkCenterGUID As New Guid(workCenterGUID)
        Dim currentTF As Byte
        If m_ActiveWorkCenter Is Nothing Then
            currentTF = 0
            SetWorkCenterStatus(targetWorkCenterGUID, WorkOrderMain.CurrentStatus.Active)
        Else
            currentTF = m_ActiveWorkCenter.TimeFrame
            Dim targetTF As Byte = GetTargetTF(targetWorkCenterGUID)
            If ResetIntermediateWC Then
                For tfi As Byte = targetTF To currentTF
                    ResetWorkCentersToPending(tfi)
                Next
            End If
            ' Runs after the reset, so current-frame centers that the reset made Pending end up
            ' Skipped.
            CloseOpenWorkCentersInTimeFrame(currentTF)
            UpdateWorkOrderTimeFrame(targetTF)
            SetWorkCenterStatus(targetWorkCenterGUID, WorkOrderMain.CurrentStatus.Active)
        End If

        Return success
    End Function
    ''' <summary>
    ''' Reads the active center's DataElements rather than the passed GUID. It returns the names,
    ''' asterisks removed, of incomplete elements: required ones whose ExtendedValue is DBNull, and
    ''' optional ones whose Value is empty or "Configured (0)". An empty list means nothing is
    ''' outstanding.
    ''' </summary>
    Public Function IsDataCompleteInWorkCenter(ByVal workCenterGUID As Guid) As List(Of String)
        Dim elementView As New View.WorkOrderDataField
        Dim elementList As New List(Of String)

        For Each row As DataRow In m_ActiveWorkCenter.DataElements.Rows
            If Not CBool(row(View.WorkOrderDataField.Fields.IsComplete.ToString)) Then
                If Not CBool(row(View.WorkOrderDataField.Fields.IsOptional.ToString)) Then
                    If row(WorkOrderField.Fields.ExtendedValue.ToString) Is DBNull.Value Then
                        elementList.Add(row("Name").ToString().Replace("*", ""))
                    End If
                Else
                    Select Case row(View.WorkOrderDataField.Fields.Value.ToString).ToString
                        Case "Configured (0)", ""
                            elementList.Add(row("Name").ToString().Replace("*", ""))
                    End Select
                End If
            End If
        Next
        Return elementList
    End Function

    ''' <summary>
    ''' The status is set to Cancelled first. CloseWorkOrder then logs, stamps the close date and
    ''' closes the package.
    ''' </summary>
    Public Sub SetOrderAsCancelled()
        SetWorkOrderStatus(m_WorkOrderGUID, WorkOrderMain.CurrentStatus.Cancelled)
        CloseWorkOrder(m_WorkOrderGUID, WorkOrderMain.CurrentStatus.Cancelled)
    End Sub
    ''' <summary>
    ''' The frame is read from the active center, so one must be set, but the open-center check
    ''' spans all frames. True means non-optional work remains and the first open frame was
    ''' activated. False means every non-optional center was complete and the user was asked whether
    ''' to close the order, whatever the answer.
    ''' </summary>
    Public Function CheckForOtherUpdates(ByVal workCenterGUID As Guid) As Boolean
        Dim success As Boolean = True

        Dim tf As Byte = m_ActiveWorkCenter.TimeFrame

        If CheckForOpenWorkCenters(tf) = True Then
            FindFirstOpenWorkCenter()
            success = True
            Return success
        Else
            FinishWorkOrder(m_WorkOrderGUID)
            success = False
            Return success
        End If
    End Function

    ''' <summary>
    ''' Every center in the frame that is not Completed becomes Skipped, optional centers included.
    ''' </summary>
    Private Sub CloseOpenWorkCentersInTimeFrame(tf As Byte)
        For Each wc As clsWorkCenter In WorkCenterList
            If wc.TimeFrame = tf Then
                If wc.WorkCenterStatus <> WorkOrderMain.CurrentStatus.Completed Then
                    SetWorkCenterStatus(wc.ControlKeyGUID, WorkOrderMain.CurrentStatus.Skipped)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Every center in the frame except Skipped ones becomes Pending, Completed centers included.
    ''' </summary>
    Private Sub ResetWorkCentersToPending(tf As Byte)
        For Each wc As clsWorkCenter In WorkCenterList
            If wc.TimeFrame = tf Then
                If wc.WorkCenterStatus <> WorkOrderMain.CurrentStatus.Skipped Then
                    SetWorkCenterStatus(wc.ControlKeyGUID, WorkOrderMain.CurrentStatus.Pending)
                End If
            End If
        Next
    End Sub
    Public Function BuildOptionalWorkCenterList() As List(Of clsWorkCenter)
        Dim optionalWorkCenterList As New List(Of clsWorkCenter)
        For Each wc As clsWorkCenter In WorkCenterList
            If wc.IsOptional = True Then
                optionalWorkCenterList.Add(wc)
            End If
        Next
        Return optionalWorkCenterList
    End Function
    ''' <summary>
    ''' Optional centers are always excluded. "F" keeps frames at or after tf and "B" keeps frames
    ''' strictly before it; any other direction returns an empty list.
    ''' </summary>
    Private Function BuildWorkCenterList(ByVal tf As Byte, Optional direction As String = "F") As List(Of clsWorkCenter)
        Dim resultList As New List(Of clsWorkCenter)
        For Each wc As clsWorkCenter In WorkCenterList
            If wc.IsOptional = False Then
                If direction = "F" Then
                    If wc.TimeFrame >= tf Then
                        resultList.Add(wc)
                    End If
                ElseIf direction = "B" Then
                    If wc.TimeFrame < tf Then
                        resultList.Add(wc)
                    End If
                End If
            End If
        Next
        Return resultList
    End Function
    ''' <summary>
    ''' Needs a row in the WorkOrderAdjustable view; only row 0 is used.
    ''' </summary>
    Private Sub LoadWorkOrderInfo()
        Dim woiView As New View.WorkOrderAdjustable
        Dim woiTable As DataTable = m_DataSet.Tables(woiView.ViewName)
        Dim row As DataRow = woiTable.Rows(0)
        WorkOrderInfo = New WorkOrderInfo(row, False)
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch on every load, one object per WorkCenterView row in row
    ''' order, and FindFirstOpenWorkCenter and OpenNextTimeFrame walk it in that order. Each object
    ''' gets a caption of name and frame: "Paint" in frame 2 gives "Paint(2)". ControlKeyGUID and
    ''' WorkCenterGUID come from the same column. A DBNull IsOptional counts as required, and
    ''' recipient details are filled only when SentToUserGUID is present.
    ''' </summary>
    Private Sub BuildWorkCenterObjects()
        m_WorkCenters = New List(Of clsWorkCenter)
        For Each row As DataRow In m_DataSet.Tables("WorkCenterView".ToString).Rows
            Dim wc As New clsWorkCenter(row(View.WorkCenterView.Fields.WorkCenterName.ToString).ToString() & "(" & row(View.WorkCenterView.Fields.Time_Frame.ToString).ToString() & ")", Convert.ToBoolean(row(View.WorkCenterView.Fields.HasChanged.ToString)), Me)
            wc.TimeFrame = row(View.WorkCenterView.Fields.Time_Frame.ToString)
            wc.PositionInTimeFrame = row(View.WorkCenterView.Fields.PositionInTimeFrame.ToString)
            wc.ControlKeyGUID = row(View.WorkCenterView.Fields.WorkCenterGUID.ToString)
            wc.WorkCenterGUID = row(View.WorkCenterView.Fields.WorkCenterGUID.ToString)
            wc.Name = row(View.WorkCenterView.Fields.WorkCenterName.ToString).ToString()
            wc.AttnMsg = row(View.WorkCenterView.Fields.AttnMsg.ToString).ToString()
            If Not row(View.WorkCenterView.Fields.SentToUserGUID.ToString) Is DBNull.Value Then
                wc.SendTo = New Unique.Framework.Security.Model.ModelUserDisplay()
                wc.SendTo.GUID = GuidHelper.ObjectToGuid(row(View.WorkCenterView.Fields.SentToUserGUID.ToString))
                wc.SendTo.UserName = StringManip.ObjectToString(row(View.WorkCenterView.Fields.User_Name.ToString))
                wc.SendTo.FirstName = StringManip.ObjectToString(row(View.WorkCenterView.Fields.First_Name.ToString))
                wc.SendTo.LastName = StringManip.ObjectToString(row(View.WorkCenterView.Fields.Last_Name.ToString))
                wc.SendTo.JobTitle = StringManip.ObjectToString(row(View.WorkCenterView.Fields.User_Job_Title.ToString))
            End If
            wc.WorkCenterStatus = CType(row(View.WorkCenterView.Fields.Current_Status.ToString), WorkOrderMain.CurrentStatus)
            If row(View.WorkCenterView.Fields.IsOptional.ToString) IsNot DBNull.Value Then
                wc.IsOptional = CType(row(View.WorkCenterView.Fields.IsOptional.ToString), Boolean)
            Else
                wc.IsOptional = False
            End If
            wc.IsAccessibleByCurrentUser = m_workCenter.Contains(wc.WorkCenterGUID)
            LoadWorkCenterDataTable(wc)
            m_WorkCenters.Add(wc)
        Next
    End Sub
    ''' <summary>
    ''' Builds a fresh DataElements table for one center from the WorkOrderDataField table and
    ''' replaces the earlier one, so edits held only in the old table are dropped. Rows are chosen
    ''' by column index 2, so that table's column order must put the work center GUID there. Value
    ''' shows ExtendedValue when present and Value otherwise, joining the two columns that
    ''' updateDataItems splits.
    ''' </summary>
    Private Sub LoadWorkCenterDataTable(WorkCenter As clsWorkCenter)
        Dim DataTable As DataTable = m_DataSet.Tables("WorkOrderDataField".ToString)
        Dim WorkCenterDatatable As New DataTable()
        WorkCenterDatatable.Columns.Add(View.WorkOrderDataField.Fields.GUID.ToString, GetType(Guid))
        WorkCenterDatatable.Columns.Add("Name", GetType(String))
        WorkCenterDatatable.Columns.Add(View.WorkOrderDataField.Fields.Value.ToString, GetType(String))
        ' A DataColumn with MaxLength rejects longer strings with ArgumentException, so the copied
        ' values must fit in 450 characters.
        WorkCenterDatatable.Columns(View.WorkOrderDataField.Fields.Value.ToString).MaxLength = 450
        WorkCenterDatatable.Columns.Add(View.WorkOrderDataField.Fields.IsSectionHeader.ToString, GetType(String))
        WorkCenterDatatable.Columns.Add(View.WorkOrderDataField.Fields.IsComplete.ToString, GetType(Boolean))
        WorkCenterDatatable.Columns.Add(View.WorkOrderDataField.Fields.IsOptional.ToString, GetType(Boolean))
        WorkCenterDatatable.Columns.Add(View.WorkOrderDataField.Fields.LayerNumber.ToString, GetType(Integer))
        WorkCenterDatatable.TableName = "WorkCenterData"

        For Each row As DataRow In DataTable.Rows
            If row(2) = WorkCenter.ControlKeyGUID Then
                Dim wcRow As DataRow = WorkCenterDatatable.NewRow()
                wcRow(View.WorkOrderDataField.Fields.GUID.ToString) = row(View.WorkOrderDataField.Fields.GUID.ToString)
                wcRow("Name") = row(View.WorkOrderDataField.Fields.DisplayName.ToString)
                If Not IsDBNull(row(View.WorkOrderDataField.Fields.ExtendedValue.ToString)) Then
                    wcRow(View.WorkOrderDataField.Fields.Value.ToString) = row(View.WorkOrderDataField.Fields.ExtendedValue.ToString)
                Else
                    wcRow(View.WorkOrderDataField.Fields.Value.ToString) = row(View.WorkOrderDataField.Fields.Value.ToString)
                End If
                wcRow(View.WorkOrderDataField.Fields.IsSectionHeader.ToString) = row(View.WorkOrderDataField.Fields.IsSectionHeader.ToString)
                wcRow(View.WorkOrderDataField.Fields.IsComplete.ToString) = row(View.WorkOrderDataField.Fields.IsComplete.ToString)
                wcRow(View.WorkOrderDataField.Fields.IsOptional.ToString) = row(View.WorkOrderDataField.Fields.IsOptional.ToString)
                wcRow(View.WorkOrderDataField.Fields.LayerNumber.ToString) = row(View.WorkOrderDataField.Fields.LayerNumber.ToString)
                WorkCenterDatatable.Rows.Add(wcRow)
            End If
        Next
        WorkCenter.DataElements = WorkCenterDatatable
    End Sub
    ''' <summary>
    ''' Public entry point that rebuilds a center's DataElements after its field values change.
    ''' </summary>
    Public Sub UpdateWorkCenterDataTable(WorkCenter As clsWorkCenter)
        LoadWorkCenterDataTable(WorkCenter)
    End Sub
    ''' <summary>
    ''' In each row, an empty ExtendedValue is filled from DisplayName, and then underscores become
    ''' spaces. DBNull converts to an empty string, so it counts as empty. Example: DisplayName
    ''' "Part_Number" with no ExtendedValue ends as "Part Number".
    ''' </summary>
    Private Sub setDisplayName(ByRef dTable As DataTable)
        Dim wdf As New View.WorkOrderDataField
        For Each row As DataRow In dTable.Rows
            If Not (row(wdf.Fn(View.WorkOrderDataField.Fields.ExtendedValue)) Is Nothing) Then
                If Len(row(wdf.Fn(View.WorkOrderDataField.Fields.ExtendedValue)).ToString) = 0 Then
                    row(wdf.Fn(View.WorkOrderDataField.Fields.ExtendedValue)) = row(wdf.Fn(View.WorkOrderDataField.Fields.DisplayName))
                End If
                row(wdf.Fn(View.WorkOrderDataField.Fields.ExtendedValue)) = CleanName(row(wdf.Fn(View.WorkOrderDataField.Fields.ExtendedValue)).ToString)
            End If
        Next

    End Sub
    Private Function CleanName(name As String) As String
        Return Replace(name, "_", " ")

    End Function
    ''' <summary>
    ''' Walks the list in order and opens the first frame that holds a non-optional, unfinished
    ''' center. Each such center in that frame is set Active on the object, and the last one visited
    ''' becomes m_ActiveWorkCenter. Unfinished non-optional centers in later frames become Pending
    ''' on both object and row. Example: unfinished A(2), B(2), C(3) make A and B Active, B the
    ''' active center, C Pending and the order frame 2. If none is open, nothing changes.
    ''' </summary>
    Public Sub FindFirstOpenWorkCenter()
        Dim tf As Integer = -1
        For Each wc As clsWorkCenter In WorkCenterList
            If wc.IsOptional = False AndAlso wc.WorkCenterStatus <> WorkOrderMain.CurrentStatus.Completed Then
                If tf = -1 OrElse tf = wc.TimeFrame Then
                    m_ActiveWorkCenter = wc
                    wc.WorkCenterStatus = WorkOrderMain.CurrentStatus.Active
                    UpdateWorkOrderTimeFrame(CType(wc.TimeFrame, Byte))
                    tf = wc.TimeFrame
                End If
                If wc.TimeFrame > tf Then
                    SetWorkCenterStatus(wc.WorkCenterGUID, WorkOrderMain.CurrentStatus.Pending)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' The tf argument is not read. Returns True when any non-optional center in any frame is not
    ''' Completed.
    ''' </summary>
    Private Function CheckForOpenWorkCenters(ByVal tf As Byte) As Boolean
        For Each wc As clsWorkCenter In WorkCenterList
            If wc.IsOptional = False Then
                If wc.WorkCenterStatus <> WorkOrderMain.CurrentStatus.Completed Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Activates the Pending, Skipped or SentBack non-optional centers in the first qualifying
    ''' frame at or after tf, and marks every other center inactive. It then runs
    ''' FindFirstOpenWorkCenter, which settles which center is active.
    ''' </summary>
    Private Sub OpenNextTimeFrame(ByVal tf As Byte)
        Dim lastTF As Integer = -1
        For Each wc As clsWorkCenter In WorkCenterList
            ' Ignore optional work centers when determining the time frame
            If wc.IsOptional = False AndAlso wc.TimeFrame >= tf AndAlso
                    (lastTF = wc.TimeFrame OrElse lastTF = -1) AndAlso
                    (wc.WorkCenterStatus = WorkOrderMain.CurrentStatus.Pending OrElse wc.WorkCenterStatus = WorkOrderMain.CurrentStatus.Skipped OrElse wc.WorkCenterStatus = WorkOrderMain.CurrentStatus.SentBack) Then
                'ok we can reactivate here
                UpdateWorkOrderTimeFrame(CType(wc.TimeFrame, Byte))
                wc.WorkCenterStatus = WorkOrderMain.CurrentStatus.Active
                lastTF = wc.TimeFrame
            Else
                wc.IsActive = False
            End If
        Next
        FindFirstOpenWorkCenter()
    End Sub
    ''' <summary>
    ''' Returns True when any non-optional row whose PositionInTimeFrame, not Time_Frame, is at or
    ''' above tf has Pending status.
    ''' </summary>
    Private Function OrderSentBack(ByVal tf As Byte) As Boolean
        Dim wcView As New View.WorkCenterView
        Dim isActive As WorkOrderMain.CurrentStatus = WorkOrderMain.CurrentStatus.Pending
        For Each wcRow As DataRow In m_DataSet.Tables(wcView.ViewName).Rows
            If CType(wcRow(wcView.Fn(View.WorkCenterView.Fields.PositionInTimeFrame)), Byte) >= tf AndAlso Not CBool(wcRow(wcView.Fn(View.WorkCenterView.Fields.IsOptional))) Then
                If CType(wcRow(wcView.Fn(View.WorkCenterView.Fields.Current_Status)), Byte) = isActive Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' With reopenOptional True only non-optional centers count; otherwise all do. An empty list
    ''' gives 0. Example: non-optional frames 1 to 3 and an optional frame 5 give 3 and 5
    ''' respectively.
    ''' </summary>
    Private Function MaxTimeFrame(reopenOptional As Boolean) As Byte
        Dim wcView As New View.WorkCenterView
        Dim MaxTF As Byte = 0
        For Each wc As clsWorkCenter In WorkCenterList
            If reopenOptional Then
                If wc.TimeFrame > MaxTF And wc.IsOptional = False Then
                    MaxTF = wc.TimeFrame
                End If
            Else
                If wc.TimeFrame > MaxTF Then
                    MaxTF = wc.TimeFrame
                End If
            End If
        Next
        Return MaxTF
    End Function
    ''' <summary>
    ''' Asks the user with a modal Yes/No box. Only Yes closes the order as Completed; No leaves the
    ''' status untouched.
    ''' </summary>
    Private Sub FinishWorkOrder(woGUID As Guid)
        Dim msg As String = "That was the last work center; do you want to close this work order too?"
        Dim btnPressed As MsgBoxResult = DisplayMessage.ShowMessage(msg, MsgBoxStyle.YesNo, "Last Work Center")
        If btnPressed = MsgBoxResult.Yes Then
            CloseWorkOrder(woGUID, WorkOrderMain.CurrentStatus.Completed)
        End If
    End Sub
    ''' <summary>
    ''' True when every non-optional center is Completed, and also True when there are none.
    ''' </summary>
    Public Function AllWorkCentersComplete() As Boolean
        Dim allComplete As Boolean = True
        For Each workCenter As clsWorkCenter In WorkCenterList
            If Not workCenter.IsOptional Then
                If workCenter.WorkCenterStatus <> WorkOrderMain.CurrentStatus.Completed Then
                    allComplete = False
                    Exit For
                End If
            End If
        Next
        Return allComplete
    End Function
    ''' <summary>
    ''' Logging runs first, so the logged status is the one before closing, and the message reads
    ''' complete even for a cancellation. Status and Close_Date go straight into row 0 when its GUID
    ''' matches. These changes stay in the DataSet until Save, while the package close is sent at
    ''' once.
    ''' </summary>
    Public Sub CloseWorkOrder(woGUID As Guid, woStatus As WorkOrderMain.CurrentStatus)
        LogWorkOrderActivity("Work Order Complete.", Unique.DTO.Table.WorkOrderActivity.LogSource.CloseWorkOrder)
        Dim wov As New View.WorkOrderStatic
        Dim cs As WorkOrderMain.CurrentStatus = woStatus
        Dim workOrderTable As DataTable = m_DataSet.Tables(wov.ViewName)
        '--- We need to set this in the set Property, and in this call, because the CloseDate set changes its value if the Year = 9999
        SetWorkOrderStatus(woGUID, woStatus)
        If workOrderTable.Rows(0)(wov.Fn(View.WorkOrderStatic.Fields.GUID)).ToString = woGUID.ToString Then
            workOrderTable.Rows(0)(wov.Fn(View.WorkOrderStatic.Fields.Current_Status)) = cs
            workOrderTable.Rows(0)(wov.Fn(View.WorkOrderStatic.Fields.Close_Date)) = Now
        End If
        CloseWorkOrderPackage(woGUID)
    End Sub

    ''' <summary>
    ''' Uses its own model state, which leaves the work order's stored state untouched. An exception
    ''' reported in the returned state is rethrown with its text.
    ''' </summary>
    Private Sub CloseWorkOrderPackage(woGUID As Guid)
        Dim ms As New ModelState("WorkProjectPackageFields.UPDATE.CLOSEPACKAGE")
        ms.HashTable.Add("WorkOrderGUID", woGUID)
        WinController.TransferControl(ms)
        If Not (ms.Exception Is Nothing) Then
            Throw New Exception("Error closing package: " & ms.Exception.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Writes the Current_Time_Frame column of row 0 and m_CurrentTimeFrame together so the two
    ''' stay equal.
    ''' </summary>
    Private Sub UpdateWorkOrderTimeFrame(ByVal timeFrame As Byte)
        Dim wov As New View.WorkOrderStatic
        Dim workOrderTable As DataTable = m_DataSet.Tables(wov.ViewName)
        workOrderTable.Rows(0)(View.WorkOrderStatic.Fields.Current_Time_Frame.ToString) = timeFrame
        m_CurrentTimeFrame = timeFrame
    End Sub
End Class
