Imports Unique
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Partial Public Class frm_WorkOrderDetail
    Inherits FrmGenericEditDetails

    ''To give classes bigger access

    ''' <summary>
    ''' Makes sure that the order is updated with info from the first component record
    ''' of each type.
    ''' </summary>
    Private Sub InitializeLastComponentsSet(ByVal dtRelatedRecords As System.Data.DataTable)
        ' The set is replaced, not added to, so afterwards it holds exactly the IDs in the table
        ' passed in.
        m_lastComponentRecords = New HashSet(Of Guid)

        'Storing first info of each component.  This is because the order is always supposed to
        'be kept updated with the 'newest' component info
        Dim wcar As New Schema.View.WorkOrderCompLastActionView
        Dim dr As System.Data.DataRow
        Dim compGuid As Guid
        For Each dr In dtRelatedRecords.Rows
            compGuid = GuidHelper.ObjectToGuid(dr(wcar.Fn(Schema.View.WorkOrderCompLastActionView.Fields.RecordGUID)))
            m_lastComponentRecords.Add(compGuid)
        Next dr
    End Sub

    Private Sub UpdateOrderWithNewComponentInfo(ByVal dtRelatedRecords As System.Data.DataTable)
        Dim wcar As New Schema.View.WorkOrderCompLastActionView
        Dim dr As System.Data.DataRow
        Dim compGuid As Guid
        For Each dr In dtRelatedRecords.Rows
            compGuid = GuidHelper.ObjectToGuid(dr(wcar.Fn(Schema.View.WorkOrderCompLastActionView.Fields.RecordGUID)))
            ' Components already present at the previous load are skipped, so components present
            ' when the screen first loaded never write to the order.
            If Not m_lastComponentRecords.Contains(compGuid) Then
                Select Case CType(dr(wcar.Fn(Schema.View.WorkOrderCompLastActionView.Fields.ComponentType)), Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType)
                    Case Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Account
                        'Copy fields sent by account, if they are empty to start with
                        Dim existingAccountLong As Guid = GuidHelper.ObjectToGuid(amcWorkOrder1.CurrentFieldValue(Schema.WorkOrderMain.Fields.AccountGUID.ToString, True, False, False))
                        ' Fill only an empty account reference; an account already on the order is
                        ' never replaced.
                        If existingAccountLong = Guid.Empty Then
                            amcWorkOrder1.UpdateReferenceFieldValue(Schema.WorkOrderMain.Fields.AccountGUID.ToString, compGuid)

                            'Update with any address or name info
                            If m_columnChangeHelper IsNot Nothing Then m_columnChangeHelper.UpdateFieldsFromCurrentSubscriber()
                        End If
                    Case Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Set_Device
                        Dim existingComponentLong As Guid = GuidHelper.ObjectToGuid(amcWorkOrder1.CurrentFieldValue(Schema.WorkOrderMain.Fields.Received_DeviceLong.ToString, True, False, False))
                        ' Same rule as accounts: an existing received device is never replaced.
                        If existingComponentLong = Guid.Empty Then
                            amcWorkOrder1.UpdateReferenceFieldValue(Schema.WorkOrderMain.Fields.Received_DeviceLong.ToString, compGuid)
                            'update with address or name info - new
                            If m_columnChangeHelper IsNot Nothing Then m_columnChangeHelper.UpdateFieldsFromCurrentAccount()
                        End If
                End Select
            End If
        Next dr

        ' The set is rebuilt from the whole current table, so each component fills the order only
        ' on the first reload where it appears. A component that drops out and comes back later
        ' counts as new again.
        InitializeLastComponentsSet(dtRelatedRecords)
    End Sub

    ''' <summary>
    ''' Reloads the related Component sets
    ''' </summary>
    Public Sub ReloadRelatedRecords()
        Dim dtRelatedRecords As System.Data.DataTable
        Dim useOrder As Boolean = False
        'Need to deal differently if this is a new record vs. an already saved record
        If Me.amcDetails.IsNewRecord Then
            'If new record, must get the data from orders
            Dim orderCompManager As New frm_ComponentSearch.OrderComponentManager(m_parentForm.WorkOrderGUID)
            ' New orders take their components from the parent's pending list rather than the load
            ' tracker. useOrder then keeps them off m_WorkOrder's dataset and skips the work
            ' centers.
            dtRelatedRecords = orderCompManager.BuildRelatedRecordsTable(m_parentForm.PendingComponentList)
            useOrder = True
        Else
            'Already existing record.  But no load tracker in cases of new records.  
            'Before a record is saved the load tracker is reset so it doesn't have the newly created order.
            If m_LoadTracker Is Nothing Then Return
            m_LoadTracker.ResetRelatedRecords()
            dtRelatedRecords = m_LoadTracker.GetRelatedRecords(Me.m_WorkOrderGUID)
        End If


        If dtRelatedRecords IsNot Nothing Then
            'First component info loaded to order will be an exception
            If m_lastComponentRecords Is Nothing Then
                ' The first load only records which components exist; later reloads compare
                ' against that record to find new ones.
                Me.InitializeLastComponentsSet(dtRelatedRecords)
            Else
                Me.UpdateOrderWithNewComponentInfo(dtRelatedRecords)
            End If

            'Put the data on the order, only if we are dealing with an actual order record
            If Not useOrder Then
                If m_WorkOrder IsNot Nothing Then
                    ' A table is replaced only when the order's dataset already holds one of that
                    ' name; otherwise nothing is added. A copy goes in because a DataTable can
                    ' belong to only one DataSet, and dtRelatedRecords is still handed to
                    ' LoadWorkOrderComponents below.
                    If m_WorkOrder.MainDataSet.Tables(dtRelatedRecords.TableName) IsNot Nothing Then
                        m_WorkOrder.MainDataSet.Tables.Remove(dtRelatedRecords.TableName)
                        m_WorkOrder.MainDataSet.Tables.Add(dtRelatedRecords.Copy)
                    End If
                End If
            End If

            'Put the data on the display
            LoadWorkOrderComponents(dtRelatedRecords)

            'Set the work centers pulled down
            If Not useOrder Then
                ' Work centers are set up only for saved orders.
                SetupWorkCenters()
            End If

        End If


    End Sub
    ''' <summary>
    ''' Gets the counts on the components
    ''' </summary>
    Private Sub SetComponentCount(ByVal count As Integer, ByVal comptype As ClsComponent.ComponentTypes)
        'This value is set on the order to display on the work tree.  It doesn't exist if its a new record
        If m_parentForm.IsNewWorkOrder Then Exit Sub

        'On the order, set the count of that component in the order fields
        'First find the right row
        Dim dtorderFields As System.Data.DataTable = m_WorkOrder.MainDataSet.Tables("WorkOrderField")
        Dim worf As New Schema.WorkOrderField
        For Each dr As System.Data.DataRow In dtorderFields.Rows
            Dim recType As String = dr(worf.Fn(Schema.WorkOrderField.Fields.Standard_Field_Name, False)).ToString
            Dim fieldValue As String = dr(worf.Fn(Schema.WorkOrderField.Fields.Value, False)).ToString
            'We only want to check that carries multiple values, so don't 
            'even try if we know its not on the call list
            If recType = "Component" And fieldValue = comptype.ToString Then
                ' Every row with FieldName "Component" and FieldValue equal to the enum name, e.g.
                ' "CellPhone", gets the count. The count is written by position into column index
                ' 4, so that column order must hold.
                dr(4) = count
            End If
        Next dr
    End Sub

    ''' <summary>
    ''' Loads the specific component to the screen
    ''' </summary>
    Private Function LoadComponentValuesToAMC(ByVal dtComponentValues As System.Data.DataTable, _
                                                    ByVal whichTab As ComponentTabs, _
                                                    ByVal componentString As String, _
                                                    ByVal compType As ClsComponent.ComponentTypes, _
                                                    ByVal actionKeySelect As String, _
                                                    ByVal amcForComponent As AddModifyDisplayControl, _
                                                    ByVal whichComponent As ClsComponent) As System.Data.DataTable

        Dim found As Integer
        found = dtComponentValues.Rows.Count

        ' The count is written even when zero, so a type with no rows shows 0 instead of keeping
        ' an older count.
        SetComponentCount(found, compType)
        'Put the info in the window
        If found > 0 Then
            'If we have something related to the order then
            'Add component
            Dim tsFunctions As Utilities.ModelState
            tsFunctions = LoadRelatedRecords_GetDisplaySchema(componentString)
            Dim dsDisplay As System.Data.DataSet
            dsDisplay = tsFunctions.HashTable.Item("DataSet")

            Dim tbDisplay As System.Data.DataTable
            tbDisplay = dsDisplay.Tables(0)

            'A possible workaround to the problem
            For Each servicecolumn As Data.DataColumn In dtComponentValues.Columns
                If Not tbDisplay.Columns.Contains(servicecolumn.ColumnName) Then Continue For
                Dim displayColumn As Data.DataColumn = tbDisplay.Columns(servicecolumn.ColumnName)
                ' Display columns take the incoming column's type, so the copy below stores values
                ' without conversion. Incoming columns the display schema lacks are ignored.
                If displayColumn.DataType Is servicecolumn.DataType Then
                    'No problem
                Else
                    'Problem. Need to change the datatype
                    displayColumn.DataType = servicecolumn.DataType
                End If
            Next

            'Add all the rows
            Dim row, rowIn As System.Data.DataRow
            For Each row In dtComponentValues.Rows
                rowIn = tbDisplay.NewRow

                For Each column As Data.DataColumn In dtComponentValues.Columns
                    ' Columns only in the display schema are left at their defaults in the new
                    ' row.
                    If Not tbDisplay.Columns.Contains(column.ColumnName) Then Continue For

                    rowIn(column.ColumnName) = row(column)
                Next

                tbDisplay.Rows.Add(rowIn)
            Next

            ' Marks the added rows Unchanged, so they are not reported as pending inserts by
            ' anything that later reads the table's changes.
            tbDisplay.AcceptChanges()

            whichComponent.DataSource = tbDisplay.DataSet

            InitComponentListView()
            amcForComponent.Initialize(tbDisplay.DataSet, 0, False)

            With amcForComponent.TheGrid
                .DisplayLayout.Appearance.FontData.SizeInPoints = 6.5F
                .DisplayLayout.Bands(0).CardSettings.CardScrollbars = Infragistics.Win.UltraWinGrid.CardScrollbars.None
                .DisplayLayout.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Vertical
                .DisplayLayout.PerformAutoResizeCards(False)
            End With

            amcForComponent.Enabled = True
            amcForComponent.MakeReadOnly(Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)

            'Make the tab available
            Me.UltraTabControl1.Tabs(whichTab).Visible = True
            ' With rows, the filled display table is returned; with none, the input table comes
            ' back unchanged.
            Return tbDisplay
        Else
            'Dont show the tab
            Me.UltraTabControl1.Tabs(whichTab).Visible = False
            Return dtComponentValues
        End If

    End Function


    '''<summary>
    '''Deals with each relatedata, one by one.  It's pretty clumsy and should be cleaned up if possible.
    '''</summary>
    Private Sub LoadRelatedRecords_ProcessByType(ByVal dtRelatedData As System.Data.DataTable, _
                                                 ByVal whichTab As ComponentTabs, _
                                                 ByVal componentString As String, _
                                                 ByVal compType As ClsComponent.ComponentTypes, _
                                                 ByVal actionKeySelect As String, _
                                                 ByVal amcForComponent As AddModifyDisplayControl, _
                                                 ByVal whichComponent As ClsComponent)

        Dim found As Integer

        found = dtRelatedData.Rows.Count

        'Set the component count.  This does this regardless
        SetComponentCount(found, compType)

        'Put the info in the window
        If found > 0 Then
            'If we have something related to the order then
            'Add component
            Dim tsFunctions As Utilities.ModelState
            tsFunctions = LoadRelatedRecords_GetDisplaySchema(componentString)
            Dim dsDisplay As System.Data.DataSet
            dsDisplay = tsFunctions.HashTable.Item("DataSet")

            Dim row As System.Data.DataRow
            'Loop through all applicable sets in the array
            For Each row In dtRelatedData.Rows
                LoadRelatedRecords_ProcessByType_DoRow(row, actionKeySelect, componentString, tsFunctions)
            Next row

            'Recount
            SetComponentCount(dsDisplay.Tables(0).Rows.Count, compType)

            whichComponent.DataSource = dsDisplay
            InitComponentListView()
            amcForComponent.Initialize(tsFunctions, 0, Nothing)

            With amcForComponent.TheGrid
                .DisplayLayout.Appearance.FontData.SizeInPoints = 6.5F
                .DisplayLayout.Bands(0).CardSettings.CardScrollbars = Infragistics.Win.UltraWinGrid.CardScrollbars.None
                .DisplayLayout.Scrollbars = Infragistics.Win.UltraWinGrid.Scrollbars.Vertical
                .DisplayLayout.PerformAutoResizeCards(False)
            End With

            amcForComponent.Enabled = True
            amcForComponent.MakeReadOnly(Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)

            'Make the tab available
            UltraTabControl1.Tabs(whichTab).Visible = True
        Else
            'Dont show the tab
            UltraTabControl1.Tabs(whichTab).Visible = False
        End If
    End Sub

    Private Function LoadRelatedRecords_GetDisplaySchema(ByVal componentType As String) As Utilities.ModelState
        Return Me.m_LoadTracker.LoadComponentDisplaySchema(componentType)
    End Function

    ''' <summary>
    ''' Deals with loading a main device to the screen, including all 
    ''' interlock links.
    ''' </summary>
    ''' <param name="dtDeviceList"></param>
    Private Sub LoadRelatedRecords_SetMain(ByVal dtDeviceList As System.Data.DataTable)
        LoadRelatedRecords_ProcessByType(dtDeviceList, ComponentTabs.SetDevice, "SetDevices", ClsComponent.ComponentTypes.SetDevice, "SetManagement.SELECT.WorkOrder", Me.amcSetDevice, m_parentForm.dcSetDevice)

        ' The device list is kept even when it is empty and the tab is hidden.
        m_dtDeviceList = dtDeviceList

    End Sub


    ''' <summary>
    ''' Deals with loading cell phones to the screen, including all 
    ''' interlock links.
    ''' </summary>
    ''' <param name="dtCellPhoneList"></param>
    Private Sub LoadRelatedRecords_CellPhone(ByVal dtCellPhoneList As System.Data.DataTable)
        LoadRelatedRecords_ProcessByType(dtCellPhoneList, ComponentTabs.CellPhone, "CellPhones", ClsComponent.ComponentTypes.CellPhone, "CellPhone.LIST.DisplayForWorkOrder", Me.amcCellPhone, m_parentForm.dcCellPhone)
    End Sub

    Private Function LoadRelatedRecords_GetButtonNumberFromDirLine(ByVal dr As DataRow) As Byte
        Dim altGuid As Guid
        altGuid = GuidHelper.ObjectToGuid(dr(Schema.View.WorkOrderCompLastActionView.Fields.AltGUID.ToString))

        'Find the right record from the query so we can use the query logic to put together the 
        'data coming back
        Dim tsFetch As New Utilities.ModelState("SetManagement.LIST.GetButtonNumberFromDirLine")

        ' An empty SetMainLong returns Nothing, which is 0 for Byte, and the query is not run.
        ' Callers cannot tell this from a real button 0.
        If altGuid = Guid.Empty Then Return Nothing

        tsFetch.HashTable.Add("AltGUID", altGuid)

        Try
            'Run the Order/Unit Query
            WinController.TransferControl(tsFetch)
        Catch ex As Exception
            ' Any failure is rethrown with this message; the original exception is kept as
            ' InnerException.
            Throw New Exception("Failed to find related Set Button: ", ex)
        End Try

        ' CByte raises OverflowException for values outside 0–255.
        Return CByte(tsFetch.HashTable.Item("ButtonNumber"))
    End Function

    Private Sub TransferDropDowns(ByVal sourceDataset As System.Data.DataSet, ByVal targetDataset As System.Data.DataSet)
        For Each dt As System.Data.DataTable In sourceDataset.Tables
            ' Like "DropDown*" picks every table whose name starts with "DropDown".
            If dt.TableName.ToString Like "DropDown*" Then
                ''Check that it is not already in the updated set
                If Not targetDataset.Tables.Contains(dt.TableName) Then
                    targetDataset.Tables.Add(sourceDataset.Tables(dt.TableName).Copy)
                End If
            End If
        Next
    End Sub

    Private Function getModelState(ByVal p_modelStateBytes() As Byte) As Utilities.ModelState
        Dim serializer As New Utilities.Serialize
        Return serializer.DeserializeModelState(p_modelStateBytes)
    End Function

    Private Function getDisplayData(ByVal p_modelState As Utilities.ModelState, _
                                      ByVal displayModelState As Utilities.ModelState, _
                                      ByVal recType As String, _
                                      ByVal p_actionKey As String, _
                                      ByVal p_actionDate As Date, Optional ByVal buttonNumber As Byte = 0, Optional ByVal skipMsgBox As Boolean = False) As Boolean

        Dim dsImport As System.Data.DataSet = p_modelState.HashTable.Item("DataSet")
        Dim dsDisplay As System.Data.DataSet = displayModelState.HashTable.Item("DataSet")

        Dim result As Boolean
        result = addDisplayRecord(dsDisplay, dsImport, recType, p_actionKey, p_actionDate, buttonNumber, skipMsgBox)

        'The pending is not being saved to the new order record on the grid.  put it in.
        If result Then
            'If there were no actions and we are loading pending info the first time, 
            'Then we should put the new rows in the work order
            If Not m_pendingHasLoadedBefore AndAlso m_parentForm.HasPendingComponents Then
                ' The flag is set before the transfer, so pending rows go to the work order only
                ' once per form, on the first successful load that has pending components.
                m_pendingHasLoadedBefore = True
                Me.GetDisplayData_TransferToWorkOrder(dsDisplay.Tables(0), Me.amcWorkOrder1)
            End If
        Else
            'Dont want to cancel entire loading procedure in the event of an error, 
            'unless there are no more errors to deal with
            Return True
        End If

    End Function

    ''' <summary>
    ''' Based on the selected action type on the grid, put the action type
    ''' onto the workorder, and for certain types load related components
    ''' </summary>
    Public Sub GetDisplayData_TransferToWorkOrder(ByVal dtSource As System.Data.DataTable, Optional ByVal amcRelated As AddModifyDisplayControl = Nothing)
        Dim wom As New Schema.WorkOrderMain
        Dim sm As New Schema.SetMain
        ' Only the first row is used. An empty dtSource raises IndexOutOfRangeException here.
        Dim dr As DataRow = dtSource.Rows(0)

        Dim thisControlName As String
        Dim controlList As New List(Of String)
        For Each dc As DataColumn In dtSource.Columns
            thisControlName = String.Empty

            Select Case dc.ColumnName
                ' On the order, the set's CellPhoneLong is stored in ThirdPartySerialNumberLong.
                Case sm.Fn(Schema.SetMain.Fields.CellPhoneLong, False)
                    'Hack. CellPhoneLong is a 3rd party field when on the order, but not saved as such.
                    thisControlName = wom.Fn(Schema.WorkOrderMain.Fields.ThirdPartySerialNumberLong, False)
                Case wom.Fn(Schema.WorkOrderMain.Fields.AccountGUID, False)
                    'copy the account name to the new related name
                    thisControlName = wom.Fn(Schema.WorkOrderMain.Fields.AccountGUID, False)
                Case sm.Fn(Schema.SetMain.Fields.BA_No, False)
                    thisControlName = wom.Fn(Schema.WorkOrderMain.Fields.Received_BA_No, False)
                ' SerialShort and SerialLong both map to Received_DeviceLong. If both columns
                ' exist, the later one in column order wins, and that control name is listed
                ' twice, so its dropdown loads twice.
                Case sm.Fn(Schema.SetMain.Fields.SerialShort, False)
                    thisControlName = wom.Fn(Schema.WorkOrderMain.Fields.Received_DeviceLong, False)
                Case sm.Fn(Schema.SetMain.Fields.SerialLong, False)
                    thisControlName = wom.Fn(Schema.WorkOrderMain.Fields.Received_DeviceLong, False)
                Case wom.Fn(Schema.WorkOrderMain.Fields.ThirdPartySerialNumber, False)
                    thisControlName = wom.Fn(Schema.WorkOrderMain.Fields.ThirdPartySerialNumber, False)
            End Select

            If thisControlName <> String.Empty Then
                ' Every mapped value is converted through ObjectToGuid, including BA_No and
                ' ThirdPartySerialNumber.
                Me.amcWorkOrder1.UpdateReferenceFieldValue(thisControlName, GuidHelper.ObjectToGuid(dr(dc)))
                controlList.Add(thisControlName)
            End If
        Next dc

        'Now that the values are populated, load the dropdown lists if not null list
        If Not amcRelated Is Nothing Then
            Try
                amcRelated.TheGrid.Cursor = Cursors.WaitCursor

                For Each thisControlName In controlList
                    'populate the dropdown from inventory
                    amcRelated.LoadDropDown(thisControlName, False)
                Next
            Finally
                ' The cursor is restored in Finally even if a dropdown load throws.
                amcRelated.TheGrid.Cursor = Cursors.Default
            End Try
        End If

    End Sub

End Class
