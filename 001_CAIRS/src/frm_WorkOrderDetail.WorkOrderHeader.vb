' Manages the header of the work order detail form: it keeps the description and portal request
' boxes in step with the amcWorkOrder1 grid, marks the header dirty, creates new orders, saves
' header edits and loads an order asynchronously. To create or save, control values are written
' into a row of m_dsWorkOrder: Work_Order_Main through LoadHeaderRecord for a new order,
' WorkOrderHeader through UpdateheaderRecord for an existing one. A copy of that table is then
' placed in a ModelState and handed to m_parentForm.CallBackEnd. Loading runs LoadWorkOrder, then
' LoadWorkOrderAsyncBegin, which starts clsWorkOrder's load, then LoadWorkOrderAsyncCompleted,
' which stores the returned data set and rebuilds the form. m_dsWorkOrder, m_WorkOrderGUID and
' m_WorkOrderHeaderIsDirty are shared by all of these paths.
Imports System.ComponentModel
Imports CAIRS.eNums
Imports CAIRS.UICore
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Microsoft.SqlServer.MessageBox
Imports Unique
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.WPF
Imports Unique.DTO.Table.Switch
Imports Unique.DTO.Table.WorkProject
Imports Unique.Framework.SystemSetting.Data
Imports Unique.Utilities

Partial Public Class frm_WorkOrderDetail
    Inherits FrmGenericEditDetails

#Region "Fields"

#End Region

#Region "Properties"


#Region "Component Properties"
#End Region

#End Region

#Region "Overrides"

#End Region

#Region "Methods"
    ''' <summary>
    ''' Returns False when no workflow is picked, the order number or due date is blank,
    ''' amcWorkOrder1 has no Work_Order_Main table, or the organization equals the empty GUID. Only
    ''' row 0 is read, so the table must hold at least one row.
    ''' </summary>
    Private Function CheckForMinimumFields() As Boolean
        If CtlWorkOrderInfo1.uceWorkFlow.SelectedIndex = -1 Then Return False
        If CtlWorkOrderInfo1.utxWorkOrderNumber.Text = String.Empty Then Return False
        If CtlWorkOrderInfo1.utxDueDate.Text = String.Empty Then Return False

        ' The organization is read from the grid control's display data, not from m_dsWorkOrder,
        ' so the check follows what the grid currently holds.
        Dim dtAmc As DataTable = amcWorkOrder1.DisplayData.Tables("Work_Order_Main")
        Dim wom As New WorkOrderMain

        If dtAmc Is Nothing Then Return False

        Dim org As String = dtAmc.Rows(0)(wom.Fn(WorkOrderMain.Fields.OrganizationGUID)).ToString
        If org = Guid.Empty.ToString Then Return False

        Return True
    End Function


#End Region

#Region "Events"

#Region "TextSyncHelper Events"

    ''' <summary>
    ''' Copies the box into the DESCRIPTION cell of amcWorkOrder1 only when SetHeaderAsDirty returns
    ''' True. The reverse copy is done in amcWorkOrder1_GridAfterCellUpdate, and the two paths
    ''' together keep box and cell equal.
    ''' </summary>
    Private Sub utxDescription_TextChanged(sender As System.Object, e As System.EventArgs) Handles utxDescription.TextChanged
        If Not SetHeaderAsDirty() Then Exit Sub
        TextSyncHelper.TextBoxToAmc(utxDescription, amcWorkOrder1, WorkOrderAdjustable.Fields.DESCRIPTION.ToString)
    End Sub

#End Region

#Region "basic work order propagation from Core Controls"

    Private Sub utxWorkOrderDescription_AfterExitEditMode(sender As Object, e As System.EventArgs) Handles utxDescription.AfterExitEditMode
        ' When m_WorkOrderGUID is the empty GUID, leaving the box does nothing, so
        ' BasicWorkOrderComplete runs only for a loaded order.
        If m_WorkOrderGUID = Guid.Empty Then Exit Sub
        BasicWorkOrderComplete()
    End Sub

#End Region

#Region "Grids Events"
    ''' <summary>
    ''' Mirrors the TextChanged handlers: edits to the DESCRIPTION or Portal_Request cells are
    ''' copied back into the matching box. Any other column only marks the header dirty.
    ''' </summary>
    Private Sub amcWorkOrder1_GridAfterCellUpdate(e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcWorkOrder1.GridAfterCellUpdate
        If Not SetHeaderAsDirty() Then Exit Sub
        Dim key As String = e.Cell.Column.Key

        If key = WorkOrderAdjustable.Fields.DESCRIPTION.ToString Then
            TextSyncHelper.CellToTextBox(e.Cell, utxDescription)
        ElseIf key = WorkOrderAdjustable.Fields.Portal_Request.ToString Then
            TextSyncHelper.CellToTextBox(e.Cell, utxPortalRequest)
        End If
    End Sub

    Private Sub amcWorkOrder1_GridCellChange(sender As System.Object, e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcWorkOrder1.GridCellChange
        ' Every cell edit in the first grid marks the header dirty, and the result is ignored.
        SetHeaderAsDirty()
    End Sub

#End Region

#Region "workOrderNumber Events"
    Private Sub utxWorkOrderNumber_AfterExitEditMode(sender As Object, e As System.EventArgs) Handles CtlWorkOrderInfo1.WorkOrderNumberChange
        ' m_EditWorkOrderNumber is set only when the loaded number was "AutoNumberNotEnabled". In
        ' that case a number change only marks the header dirty, and in every other case it calls
        ' BasicWorkOrderComplete.
        If m_EditWorkOrderNumber Then
            If Not SetHeaderAsDirty() Then Exit Sub
        Else
            BasicWorkOrderComplete()
        End If
    End Sub

#End Region

#Region "PortalRequest Events"
    ''' <summary>
    ''' Same pairing as the description box, but for the Portal_Request column.
    ''' </summary>
    Private Sub utxPortalRequest_TextChanged(sender As System.Object, e As System.EventArgs) Handles utxPortalRequest.TextChanged
        If Not SetHeaderAsDirty() Then Exit Sub
        TextSyncHelper.TextBoxToAmc(utxPortalRequest, amcWorkOrder1, WorkOrderAdjustable.Fields.Portal_Request.ToString)
    End Sub
#End Region

#Region "AltworekNumber Events"

    Private Sub CtlWorkOrderInfo1_WorkOrderAltNumberChange(sender As Object, e As System.EventArgs) Handles CtlWorkOrderInfo1.WorkOrderAltNumberChange
        If Not SetHeaderAsDirty() Then
        End If
    End Sub

#End Region

#Region "amcWorkOrder1 Events"

#Region "Graid Events"

    Private Sub amcWorkOrder1_GridAfterRowUpdate(e As RowEventArgs) Handles amcWorkOrder1.GridAfterRowUpdate
        ' Committing a row in either grid calls BasicWorkOrderComplete.
        BasicWorkOrderComplete()
    End Sub

#End Region

#End Region

#Region "amcWorkOrder2 Events"

#Region "Grid Events"

    Private Sub amcWorkOrder2_GridAfterRowUpdate(e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles amcWorkOrder2.GridAfterRowUpdate
        BasicWorkOrderComplete()
    End Sub
    Private Sub amcWorkOrder2_GridCellChange(sender As System.Object, e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcWorkOrder2.GridCellChange
        Dim key As String = e.Cell.Column.Key

        If key = WorkOrderAdjustable.Fields.DESCRIPTION.ToString Then Exit Sub
        If key = WorkOrderAdjustable.Fields.Portal_Request.ToString Then

        End If
    End Sub
#End Region

#End Region

#End Region

#Region "AfterWorkOrderCreated Evnt"
#End Region

#Region "Create Work Order"

    ''' <summary>
    ''' The checks run in this order: order number, required grid fields, then the insert and
    ''' workflow-component permissions, and the first failure stops the method. Example: a number of
    ''' "  " trims to empty, so the message reads "Trouble# needs to be entered" for a trouble
    ''' ticket and "Order# needs to be entered" otherwise.
    ''' </summary>
    Private Sub CreateWorkOrder()
        If String.IsNullOrEmpty(CtlWorkOrderInfo1.utxWorkOrderNumber.Text.Trim()) Then
            DisplayMessage.ShowErrorForm(Me, New UniqueException(If(m_parentForm.IsTroubleTicket, "Trouble", "Order") & "# needs to be entered"), ExceptionMessageBoxSymbol.Question, "")
            Return
        End If

        If Not amcWorkOrder1.AllRequiredFieldsHaveValue Then
            DisplayMessage.ShowErrorForm(Me, New UniqueException("Not all values have been set.  Please check and try again."), ExceptionMessageBoxSymbol.Question, "")
            Exit Sub
        End If

        If Not WinController.VerifyActionAllowed("WorkOrderMain.INSERT") Then Exit Sub
        If Not WinController.VerifyActionAllowed("WorkFlow.LIST.Components") Then Exit Sub

        ' The button is disabled before any further work, and it stays disabled even when
        ' LoadHeaderRecord fails just below.
        CtlWorkOrderInfo1.btnWorkOrder.Enabled = False
        ' Commits the grid's pending edit to its data source before LoadHeaderRecord and the copy
        ' read the row values.
        amcWorkOrder1.TheGrid.UpdateData()

        ' LoadHeaderRecord returns False only when the alternate order number is longer than its
        ' column allows.
        If Not LoadHeaderRecord() Then Exit Sub

        Dim modelState As New ModelState("WorkOrderMain.INSERT")
        If Not GeneralOrder Is Nothing Then modelState.HashTable(WorkPackage.Fields.GUID.ToString) = GeneralOrder.GUID

        ' The callback gets a separate DataSet holding a copy of Work_Order_Main. CopyFieldValues
        ' then writes any differing source values into its row 0.
        Dim dsWorkOrder As New DataSet()
        dsWorkOrder.Tables.Add(m_dsWorkOrder.Tables("Work_Order_Main").Copy())
        CopyFieldValues(dsWorkOrder, m_dsWorkOrder.Tables("Work_Order_Main"))

        ' test guid
        Dim tempGuid As Guid? = New Guid?
        ' Reads column ordinal 14 of row 0. OrgGUID is added only when the conversion yields a
        ' value, so the key may be absent.
        tempGuid = GuidHelper.ObjectToNullableGuid(m_dsWorkOrder.Tables("Work_Order_Main").Rows(0).Item(14))
        If tempGuid.HasValue Then modelState.HashTable.Add("OrgGUID", tempGuid)
        modelState.HashTable.Add("DataSet", dsWorkOrder)
        modelState.HashTable.Add("WorkFlowGUID", m_WorkFlowGUID)

        ' On success the callback leaves the inserted data set under "DataSet" in the same
        ' HashTable, and the new GUID is read from it. Pending components are attached before the
        ' parent form and this form switch to the new order.
        If m_parentForm.CallBackEnd(modelState) = True Then
            RaiseEvent AfterWorkOrderCreated(Me, EventArgs.Empty)
            Dim objWorkOrder As New WorkOrderMain
            Dim outDs As DataSet = CType(modelState.HashTable("DataSet"), DataSet)
            Dim newWorkOrderGuid As Guid = CType(outDs.Tables(0).Rows(0).Item(objWorkOrder.Fn(WorkOrderMain.Fields.GUID)), Guid)

            CreateWorkOrder_PendingComponents(newWorkOrderGuid)
            m_parentForm.WorkOrderGUID = newWorkOrderGuid
            LoadWorkOrder(newWorkOrderGuid)
        End If

        ' Cleared whether the callback succeeded or not.
        m_WorkOrderHeaderIsDirty = False

    End Sub

    ''' <summary>
    ''' For each column of the target's Work_Order_Main, the string forms of the row 0 values are
    ''' compared, and the source value is assigned only when they differ. Example: a target value of
    ''' "5" and a source value of 5 both give "5", so nothing is written. Both tables need a row 0,
    ''' and each target column must exist in the source.
    ''' </summary>
    Private Sub CopyFieldValues(ByRef TargetDataSet As DataSet, ByRef sourceTable As DataTable)
        Dim dr As DataRow = TargetDataSet.Tables("Work_Order_Main").Rows(0)
        Dim drSource As DataRow = sourceTable.Rows(0)

        For Each col As DataColumn In TargetDataSet.Tables("Work_Order_Main").Columns
            If dr(col.ColumnName).ToString <> drSource(col.ColumnName).ToString Then
                dr(col.ColumnName) = drSource(col.ColumnName)
            End If
        Next
    End Sub

    Private Sub CreateWorkOrder_PendingComponents(workOrderGuid As Guid)
        ' When AssignToOrder throws, DestroyPendingComponentList is skipped, so the pending list
        ' is kept and the error is shown.
        If m_parentForm.HasPendingComponents = False Then Exit Sub
        Try
            Dim ocm As New frm_ComponentSearch.OrderComponentManager(workOrderGuid)
            ocm.AssignToOrder(m_parentForm.PendingComponentList)
            m_parentForm.DestroyPendingComponentList()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, New ApplicationException("Failed to attach components to order.", ex), ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

#End Region

#Region "Update And Save WorkOrder"


    Private Function UpdateWorkOrderHeader(saveActionKey As String) As Boolean
        ' For "WorkOrderCancel.UPDATE", a grid control without changes skips validation. Any other
        ' key, or a control with changes, must pass ValidateAMCData, or the method returns False
        ' before anything is saved.
        If saveActionKey = "WorkOrderCancel.UPDATE" AndAlso Not amcWorkOrder1.HasChanges Then
        Else
            If Not amcWorkOrder1.ValidateAMCData(True, "Some required fields have not been filled out.  Please fill out all required fields before proceeding.") Then Return False
        End If

        If saveActionKey = "WorkOrderCancel.UPDATE" AndAlso Not amcWorkOrder2.HasChanges Then
        Else
            If Not amcWorkOrder2.ValidateAMCData(True, "Some required fields have not been filled out.  Please fill out all required fields before proceeding.") Then Return False
        End If

        ' Commits the first grid's pending edit before UpdateheaderRecord copies values into the
        ' row.
        amcWorkOrder1.TheGrid.UpdateData()

        ' When the header record fails (an invalid due date), no callback runs,
        ' m_WorkOrderHeaderIsDirty stays set and the function returns False.
        If UpdateheaderRecord() Then
            'Call the CallBack
            Dim modelState As New ModelState("WorkOrderMain.UPDATE.HEADERONLY")
            Dim ds As New DataSet()
            ds.Tables.Add(m_dsWorkOrder.Tables("WorkOrderHeader").Copy())
            modelState.HashTable.Add("DataSet", ds)
            modelState.HashTable.Add("WorkOrderGUID", m_WorkOrderGUID)

            ' The header-only callback runs first, and on success the order number from the
            ' returned data set replaces the parent's value and the box text.
            If m_parentForm.CallBackEnd(modelState) = True Then
                Dim objWorkOrder As New WorkOrderMain
                Dim outds As DataSet = CType(modelState.HashTable("DataSet"), DataSet)
                m_parentForm.WorkOrderNumber = outds.Tables(0).Rows(0).Item(objWorkOrder.Fn(WorkOrderMain.Fields.Order_Number)).ToString
                CtlWorkOrderInfo1.utxWorkOrderNumber.Text = m_parentForm.WorkOrderNumber
            End If

            ' call the callbackend to update the adjustable table
            Dim adjModelState As New ModelState("WorkOrderMain.UPDATE.ADJUSTABLEONLY")
            Dim dsAdj As New DataSet()
            dsAdj.Tables.Add(m_dsWorkOrder.Tables("WorkOrderAdjustable").Copy())
            adjModelState.HashTable.Add("DataSet", dsAdj)
            adjModelState.HashTable.Add("WorkOrderGUID", m_WorkOrderGUID)
            m_parentForm.CallBackEnd(adjModelState)
            m_WorkOrderHeaderIsDirty = False
        Else
            Return False
        End If

        Return True
    End Function


#End Region


#Region "B. LoadHeaderRecord"
    ''' <summary>
    ''' Writes the text, number and alternate number into row 0 of WorkOrderHeader. The due date is
    ''' written only when it is valid and non-blank, so a blank box leaves the stored date
    ''' unchanged. The fields are written even when the method returns False.
    ''' </summary>
    Private Function UpdateheaderRecord() As Boolean
        Dim dr As DataRow = m_dsWorkOrder.Tables("WorkOrderHeader").Rows(0)
        dr(WorkOrderMain.Fields.Portal_Request.ToString()) = utxPortalRequest.Text
        dr(WorkOrderMain.Fields.Description.ToString()) = utxDescription.Text
        dr(WorkOrderMain.Fields.Order_Number.ToString()) = CtlWorkOrderInfo1.utxWorkOrderNumber.Text

        dr(WorkOrderMain.Fields.Alternate_Order_Number.ToString()) = CtlWorkOrderInfo1.utxAltOrderNumber.Text
        If isDueDateValid() AndAlso CtlWorkOrderInfo1.utxDueDate.Text <> String.Empty Then
            dr(WorkOrderMain.Fields.Due_Date.ToString()) = CtlWorkOrderInfo1.utxDueDate.Text
        End If
        If isDueDateValid() Then Return True Else Return False
    End Function
    ''' <summary>
    ''' A blank box or Nothing counts as valid, and any other text must pass IsDate. Example: "abc"
    ''' turns the box red and shows the message. A valid result resets the colour to WhiteSmoke,
    ''' which clears an earlier red mark.
    ''' </summary>
    Private Function isDueDateValid() As Boolean
        Dim duedateOk As Boolean
        If Not CtlWorkOrderInfo1.utxDueDate.Text Is Nothing AndAlso CtlWorkOrderInfo1.utxDueDate.Text <> String.Empty Then
            If IsDate(CtlWorkOrderInfo1.utxDueDate.Text) Then
                duedateOk = True
            Else
                duedateOk = False
                CtlWorkOrderInfo1.utxDueDate.Appearance.BackColor = Color.Red
                DisplayMessage.ShowMessage(Me, "Due Date field must contain a valid date", "Invalid Date", ExceptionMessageBoxSymbol.Information, ExceptionMessageBoxButtons.OK)
            End If
        Else
            duedateOk = True
        End If
        If duedateOk Then CtlWorkOrderInfo1.utxDueDate.Appearance.BackColor = Color.WhiteSmoke
        Return duedateOk
    End Function
    Private Sub LoadOrderNotes()
        CtlWorkOrderNotes1.LoadNotesAsync(m_WorkOrderGUID)
    End Sub

    ''' <summary>
    ''' m_headerLoading stays set while the row is filled and is cleared in Finally on every exit,
    ''' including the early return.
    ''' </summary>
    Private Function LoadHeaderRecord() As Boolean
        m_headerLoading = True

        Try
            Dim dr As DataRow = m_dsWorkOrder.Tables("Work_Order_Main").Rows(0)
            dr(WorkOrderMain.Fields.Portal_Request.ToString()) = utxPortalRequest.Text
            dr(WorkOrderMain.Fields.Description.ToString()) = utxDescription.Text
            dr(WorkOrderMain.Fields.Order_Number.ToString()) = CtlWorkOrderInfo1.utxWorkOrderNumber.Text

            Dim ioName As String = WorkOrderMain.Fields.Alternate_Order_Number.ToString
            ' Example: with MaxLength 20, a 25-character alternate number shows the error and
            ' returns False. By then only the portal request, description and order number have
            ' been written.
            If Len(CtlWorkOrderInfo1.utxAltOrderNumber.Text) > m_dsWorkOrder.Tables("Work_Order_Main").Columns(ioName).MaxLength Then
                DisplayMessage.ShowErrorForm(Me, New UniqueException(ioName & " value exceeds field length."), ExceptionMessageBoxSymbol.Question, "")
                Return False
            End If
            dr(WorkOrderMain.Fields.Alternate_Order_Number.ToString()) = CtlWorkOrderInfo1.utxAltOrderNumber.Text
            If isDueDateValid() AndAlso CtlWorkOrderInfo1.utxDueDate.Text <> String.Empty Then
                dr(WorkOrderMain.Fields.Due_Date.ToString()) = CtlWorkOrderInfo1.utxDueDate.Text
            End If

            ' Each call gives the row a new GUID and stamps the open date, creator, workflow and
            ' update time.
            dr(WorkOrderMain.Fields.GUID.ToString()) = Guid.NewGuid()

            dr(WorkOrderMain.Fields.System_Open_Date.ToString()) = Now
            dr(WorkOrderMain.Fields.Created_By_User_GUID.ToString()) = ApplicationData.Privileges.UserGUID

            dr(WorkOrderMain.Fields.WorkFlowGUID.ToString()) = m_WorkFlowGUID

            dr(WorkOrderMain.Fields.UPDATEDON.ToString()) = Now

            ' Sets the creator on each WorkOrderStatic row, then copies that row's remaining
            ' columns into the single main row, except the ones listed below. With several static
            ' rows, a later row overwrites the values of an earlier one. Each copied column must
            ' also exist in Work_Order_Main.
            Dim dt As DataTable = m_dsWorkOrder.Tables("WorkOrderStatic")
            For Each row As DataRow In dt.Rows
                row(WorkOrderMain.Fields.Created_By_User_GUID.ToString()) = ApplicationData.Privileges.UserGUID

                For Each col As DataColumn In dt.Columns
                    Select Case col.ColumnName
                        Case WorkOrderStatic.Fields.GUID.ToString, WorkOrderStatic.Fields.ADJUSTABLEGUID.ToString, WorkOrderStatic.Fields.GUID.ToString, WorkOrderStatic.Fields.WORKORDERMODELGUID.ToString, WorkOrderStatic.Fields.USERGUID.ToString, WorkOrderStatic.Fields.Created_By_User_GUID.ToString, WorkOrderStatic.Fields.Open_Date.ToString
                            ' skip these columns as they are set or do not contain data
                        Case Else
                            dr(col.ColumnName) = row(col)
                    End Select
                Next
            Next
        Finally
            m_headerLoading = False
        End Try

        Return True
    End Function
#End Region

#Region "Server Interaction"

    Public Overrides Function LoadDetails(detailRecordGuid As Guid, parentSearchGuid As Guid) As Boolean
        ' Delegates to LoadWorkOrder, so its result is always True.
        Return LoadWorkOrder(detailRecordGuid)
    End Function

    Public Function LoadWorkOrder(p_workOrderGUID As Guid) As Boolean
        ' Gives a fresh tracker marked as the initial load, and returns before the data arrives
        ' because the load finishes in LoadWorkOrderAsyncCompleted.
        m_LoadTracker = New WorkOrderLegacyLoadManager
        m_LoadTracker.InInitialLoad = True
        LoadWorkOrderAsyncBegin(p_workOrderGUID)

        Return True
    End Function

    Private Sub LoadWorkOrderAsyncBegin(p_workOrderGUID As Guid)
        m_isLoadingAsync = True

        m_WorkOrderGUID = p_workOrderGUID

        InitComponents()
        CtlWorkOrderInfo1.uceWorkFlow.Visible = False
        CtlWorkOrderInfo1.utxWorkFlowSelection.Visible = True
        RotatingCircleManager.TurnOnWaitingCircles(Me.Controls)
        ' When the lock was already checked, RecordLocking_IsLockedByAnotherUser is preset to
        ' False in the select ModelState.
        Dim lockAlreadyChecked As Boolean = LoadDetails_BuildModel_DontRelockRecordCheck()
        m_modelState = New Unique.Utilities.ModelState("WorkOrder.SELECT")
        m_modelState.HashTable.Add("GUID", WorkOrderGUID)
        m_modelState.HashTable.Add("WorkOrderGUID", WorkOrderGUID)
        m_modelState.HashTable("RecordLocking_UseRecordLocking") = True
        If lockAlreadyChecked Then m_modelState.HashTable("RecordLocking_IsLockedByAnotherUser") = False
        m_skipRecordLock = LoadDetails_CheckSkipRecordLock()
        m_WorkOrder = New clsWorkOrder(m_modelState, m_workCenter, m_LoadTracker)

        ' The handler is attached before the asynchronous load starts, so its completion is
        ' delivered to LoadWorkOrderAsyncCompleted.
        AddHandler m_WorkOrder.WorkOrderDataLoaded, AddressOf LoadWorkOrderAsyncCompleted
        m_WorkOrder.LoadWorkOrderDataAsync()
        ShowAsyncLoadIndicator()

    End Sub

    Private Sub LoadWorkOrderAsyncCompleted(sender As Object, e As AfterDataLoadedAsyncEventArgs)

        m_inLoad = True
        Try
            ' Detaching first means a later load on a new clsWorkOrder does not reach this
            ' instance's handler. A disposed form stops here.
            If Not m_WorkOrder Is Nothing Then RemoveHandler m_WorkOrder.WorkOrderDataLoaded, AddressOf LoadWorkOrderAsyncCompleted
            If IsDisposed Then Return

            ' A UniqueException is shown as a warning and any other exception as an error.
            ' AfterWorkOrderDataLoadedAsync is still raised so listeners learn that the load
            ' ended.
            If Not e.Successful Then
                If TypeOf e.ModelState.Exception Is UniqueException Then
                    DisplayMessage.ShowErrorForm(Me, e.ModelState.Exception, ExceptionMessageBoxSymbol.Warning, "")
                Else
                    DisplayMessage.ShowErrorForm(Me, e.ModelState.Exception, ExceptionMessageBoxSymbol.Error, "")
                End If
                RaiseEvent AfterWorkOrderDataLoadedAsync(Me, e)
                Return
            End If

            WinController.ShowUserLockMessageIfNeeded(e.ModelState)

            m_modelState = e.ModelState
            m_hasPackages = m_WorkOrder.HasPackages

            Dim ds As DataSet = m_WorkOrder.MainDataSet
            ' The number is read before m_dsWorkOrder is replaced, and it is passed to the parent
            ' form.
            m_WorkOrderNumber = Me.GetWorkOrderNumber(ds)
            m_parentForm.WorkOrderNumber = m_WorkOrderNumber
            m_dsWorkOrder = ds

            Dim dtComponents As DataTable = ds.Tables("WorkOrderCompLastActionView".ToString)
            LoadWorkOrderComponents(dtComponents)

            InitForm()

            m_EditWorkOrderNumber = False
            ' "AutoNumberNotEnabled" marks that no number exists. The number box is unlocked and
            ' m_EditWorkOrderNumber is set, which changes how number changes are handled.
            If m_WorkOrderNumber = "AutoNumberNotEnabled" Then
                'User control not enabled and user did not create match order here because of the
                'manual pass to the work order tab from the seacrh screen. So there is not a valid 
                'work order number to input. The user is forced to input one. 
                DisplayMessage.ShowMessage("No valid work order number exists for this order.  You must " +
                                           "enter one manually, or enable auto numbering options from the System Settings menu. " +
                                           "The work order number box is temporarily opened for you to create a unique work order number.", MsgBoxStyle.OkOnly, Nothing)
                CtlWorkOrderInfo1.utxWorkOrderNumber.Enabled = True
                CtlWorkOrderInfo1.utxWorkOrderNumber.ReadOnly = False
                m_EditWorkOrderNumber = True
            End If
            InitColumnChangeManager()

            cntEquipmentAndServices.LoadData(BilledAssignmentGUIDInModel)

            LoadDetails_CompleteSkipRecordLock(m_skipRecordLock)

            RotatingCircleManager.TurnOffWaitingCircles(Me.Controls)

            m_isLoaded = True
            RaiseEvent AfterWorkOrderDataLoadedAsync(Me, e)
        Finally
            ' Runs on every exit and gives the next load a fresh tracker.
            m_inLoad = False
            m_LoadTracker = New WorkOrderLegacyLoadManager
        End Try

        ' Runs only after a successful load, because the Return statements inside Try skip it
        ' after Finally.
        m_parentForm.RefreshRibbon(m_WorkOrder.CurrentWOStatus, m_switchType)
    End Sub

#End Region

End Class
