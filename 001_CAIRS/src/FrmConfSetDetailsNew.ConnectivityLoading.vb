' Loads the facilities connectivity control for a configured set and keeps the set's scripts and
' cross-connect port in step with edits made in it. LoadConnectivity builds a fresh control and
' starts an asynchronous load. LoadConnectivityCompleted then places the control in
' facilitiesPanel and, on success, subscribes to the control's port-change event and to column
' changes in two of its tables. Column edits are written into confSet's script fields, and a port
' change is only accepted after a lookup confirms the port is available for the set's site, switch
' and port category. A closing callback registered with the form later unhooks those handlers.
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Microsoft.SqlServer.MessageBox
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Interface
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.Logging
Imports Unique.CAIRS.UI
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports ResultState = Unique.CAIRS.Common.ResultState
Imports Unique.CAIRS.ControlLibrary

Partial Class FrmConfSetDetailsNew
    Inherits FrmGenericEditDetails

    ''' <summary>
    ''' Casts MdiParent to FrmSetManagementNew, so this returns Nothing when there is no parent and
    ''' CType throws if the parent is another form type. LoadConnectivity closes this container when
    ''' the load cannot start.
    ''' </summary>
    Public ReadOnly Property MdiContainer() As FrmSetManagementNew
        Get
            Return CType(MdiParent, FrmSetManagementNew)
        End Get
    End Property

    ''' <summary>
    ''' Runs before the control applies a new port. A valid port has its guid and looked-up name
    ''' stored in amcDetails' CrossConnectEditor reference field. An invalid port sets e.Cancel, so
    ''' the control keeps its previous port, and the user is shown why.
    ''' </summary>
    Private Sub FacilitiesConnectivityControl1_BeforePortChanged(sender As Object, e As FacilitiesConnectivityControl.BeforePortChangedEventArgs)
        ' Stays empty unless the validation call succeeds and fills it through its ByRef
        ' parameter.
        Dim portName As String = String.Empty
        Dim CrossConnectEditor_FieldName As String = SetMain.Fields.CrossConnectEditor.ToString()

        If FacilitiesConnectivityControl1_BeforePortChanged_CheckIfPortGuidIsValid(e.PortGuid, portName) Then
            amcDetails.UpdateReferenceFieldValue(CrossConnectEditor_FieldName, e.PortGuid, portName)
        Else
            e.Cancel = True
            DisplayMessage.ShowMessage(Me, "The port assigned to the dedicated plant does not exist as an available port based on the Site, Switch, and Set Type Name category. Check availablility of port on Switch.", My.Resources.Messages.ErrorMessageTitle, ExceptionMessageBoxSymbol.Exclamation, ExceptionMessageBoxButtons.OK)
        End If
    End Sub

    ''' <summary>
    ''' Fires BEFORE port changed to determine if the new port being entered has a valid port guid
    ''' </summary>
    ''' <param name="portGuid"></param>
    ''' <returns>True if the new port is valid, False if invalid</returns>
    ''' <remarks>This was created because the facilities connectivity control allows the port to be changed via text entry in the grid, but
    ''' if the port is changed via text entry, then the port must be validated because it must either be on the switch or an unreserved port on the site</remarks>
    Private Function FacilitiesConnectivityControl1_BeforePortChanged_CheckIfPortGuidIsValid(portGuid As Guid, ByRef portName As String) As Boolean

        ' The query parameters come from the current row version of the set's device values, so
        ' unsaved site or switch edits are used in the lookup.
        Dim objMod As New ModelState("PortAvailableBySwitchAndSite.SELECT.CheckIfPortAvailableByGuid")
        objMod.HashTable.Add("Site_GUID", confSet.GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SiteGUID, DataRowVersion.Current))
        objMod.HashTable.Add("SwitchGUID", confSet.GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SwitchGUID, DataRowVersion.Current))
        objMod.HashTable.Add("GUID", portGuid)
        objMod.HashTable.Add("Category", confSet.SetTypeForPort)
        Try
            ' Any exception from running the request is shown to the user and treated as an
            ' unavailable port, which makes the caller cancel the change.
            WinController.TransferControl(objMod)
        Catch e As Exception
            DisplayMessage.ShowErrorForm(Nothing, e, ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try

        ' The request's result is read back from the same HashTable under the "DataSet" key.
        Dim ds As DataSet = CType(objMod.HashTable("DataSet"), DataSet)

        ' One or more rows means the port is available, and its name is taken from the first row.
        ' For example, zero rows returns False and leaves portName empty.
        If Not ds.Tables("PortAvailBySwitchAndSite_Unrsrv").Rows.Count >= 1 Then
            Return False
        Else
            portName = Convert.ToString(ds.Tables("PortAvailBySwitchAndSite_Unrsrv").Rows(0)(PortDetail.Fields.Port_Name.ToString))
            Return True
        End If

    End Function

    ''' <summary>
    ''' Shared ColumnChanged handler for the ConnectivityPathList and Connectivity tables, so it
    ''' branches on the name of the table that raised the event.
    ''' </summary>
    Private Sub ConnectivityPathColumnChangedInConnectivityControl(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        If e.Column.Table.TableName = "ConnectivityPathList" Then
            ' Rows without an EntityLevel are ignored so that the CInt conversion below is never
            ' given DBNull.
            If e.Row(Unique.CAIRS.Common.Schema.View.ConnectivityPathList.Fields.EntityLevel.ToString()) Is DBNull.Value Then
                Exit Sub
            End If
            ' Only a ProductName change on a level-1 path row refreshes the cable name held in the
            ' scripts.
            If CInt(e.Row(Unique.CAIRS.Common.Schema.View.ConnectivityPathList.Fields.EntityLevel.ToString())) = 1 Then
                If e.Column.ColumnName = Unique.CAIRS.Common.Schema.View.ConnectivityPathList.Fields.ProductName.ToString() Then
                    SetCableNameInScripts()
                End If
            End If
        ElseIf e.Column.Table.TableName = "Connectivity" Then
            Dim scriptValueByState As ScriptValueByState

            ' A FacilityID change is resolved together with the control's AmcDetailsDataSet. Every
            ' other column builds its values from the event arguments alone.
            If e.Column.ColumnName = Unique.CAIRS.Common.Schema.View.Connectivity.Fields.FacilityID.ToString Then
                scriptValueByState = ScriptValueByState.GetScriptValuesWithDropdown(FacilitiesConnectivityControl1.AmcDetailsDataSet, e)
            Else
                scriptValueByState = ScriptValueByState.GetScriptValues(e)
            End If

            ' Records the column's proposed and original values against the set's primary key as a
            ' Confirmation-type script update.
            confSet.SetScriptFieldToValue(e.Column.Table.TableName, e.Column.ColumnName, scriptValueByState.ProposedValue, scriptValueByState.OriginalValue, _
                            confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Confirmation, False, False, False, "", SwitchScriptTableAssoc.DataRowState.Update, True, Guid.Empty)

            If e.Column.ColumnName = Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Dedicated_Plant.ToString() Then
                ' Setting dedicated plant to 1 requires a port already on the set. With no port
                ' (Guid.Empty), the user is told and the type is set back to No. Otherwise the
                ' set's port is handed to the control.
                If CType(scriptValueByState.ProposedValue, Byte) = 1 Then
                    Dim portGuid As Guid = GuidHelper.ObjectToGuid(amcDetails.CurrentFieldValue(SetMain.Fields.CrossConnectEditor.ToString, True, False, False))
                    If portGuid = Guid.Empty Then
                        DisplayMessage.ShowMessage("No port on set. Dedicated plant type cannot be " + Unique.DTO.Table.CrossConnect.DedicatedPlant.Yes.ToString() + ". Type changed to " + Unique.DTO.Table.CrossConnect.DedicatedPlant.No.ToString(), MsgBoxStyle.Information, Nothing)
                        FacilitiesConnectivityControl1.DedicatedPlantType = Unique.DTO.Table.CrossConnect.DedicatedPlant.No
                    Else
                        FacilitiesConnectivityControl1.PortGuid = portGuid
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the ProductName text from the first child of the grid's first row into the
    ''' ConnectivityPathList script field, passing it as both the proposed and the original value.
    ''' Nothing happens if the grid has no rows or the first row has no child.
    ''' </summary>
    Private Sub SetCableNameInScripts()
        If FacilitiesConnectivityControl1.uGrid.Rows.Count > 0 Then
            Dim ugRow = FacilitiesConnectivityControl1.uGrid.Rows(0)
            If ugRow.HasChild() Then
                Dim devicerow = ugRow.GetChild(Infragistics.Win.UltraWinGrid.ChildRow.First)
                confSet.SetScriptFieldToValue("ConnectivityPathList", Unique.CAIRS.Common.Schema.View.ConnectivityPathList.Fields.ProductName.ToString(), devicerow.Cells(Unique.CAIRS.Common.Schema.View.ConnectivityPathList.Fields.ProductName.ToString()).Text, _
                                                     devicerow.Cells(Unique.CAIRS.Common.Schema.View.ConnectivityPathList.Fields.ProductName.ToString()).Text, confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Confirmation, False, False, False, "", SwitchScriptTableAssoc.DataRowState.Update, True, Guid.Empty)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs when the asynchronous load finishes. The control is put into the panel whether or not
    ''' the load succeeded, and the panel's previous child is disposed first.
    ''' </summary>
    Private Sub LoadConnectivityCompleted(sender As Object, e As AfterFacilitiesLoadedEventArgs)
        If Not facilitiesPanel.Controls.Item(0) Is FacilitiesConnectivityControl1 Then
            DisposePanelChild(facilitiesPanel)
            facilitiesPanel.Controls.Add(FacilitiesConnectivityControl1)
        End If

        If e.Success Then
            ' Handlers are removed before they are added so a repeated load does not subscribe
            ' them twice. Removing a handler that was never added does nothing.
            RemoveHandler FacilitiesConnectivityControl1.AmcDetailsDataSet.Tables("Connectivity").ColumnChanged, AddressOf ConnectivityPathColumnChangedInConnectivityControl
            RemoveHandler FacilitiesConnectivityControl1.CrossConnectDataSet.Tables("ConnectivityPathList").ColumnChanged, AddressOf ConnectivityPathColumnChangedInConnectivityControl
            RemoveHandler FacilitiesConnectivityControl1.BeforePortChanged, AddressOf FacilitiesConnectivityControl1_BeforePortChanged
            AddHandler FacilitiesConnectivityControl1.AmcDetailsDataSet.Tables("Connectivity").ColumnChanged, AddressOf ConnectivityPathColumnChangedInConnectivityControl
            AddHandler FacilitiesConnectivityControl1.CrossConnectDataSet.Tables("ConnectivityPathList").ColumnChanged, AddressOf ConnectivityPathColumnChangedInConnectivityControl
            AddHandler FacilitiesConnectivityControl1.BeforePortChanged, AddressOf FacilitiesConnectivityControl1_BeforePortChanged

            ' Registers cleanup to run when the form closes. The datasets and tables are checked
            ' for Nothing because the control may not hold them by then.
            m_frmClosingMethods.Add(Sub()
                                        If FacilitiesConnectivityControl1 IsNot Nothing Then
                                            RemoveHandler FacilitiesConnectivityControl1.BeforePortChanged, AddressOf FacilitiesConnectivityControl1_BeforePortChanged
                                            Dim amcDataSet As DataSet = FacilitiesConnectivityControl1.AmcDetailsDataSet
                                            If amcDataSet IsNot Nothing AndAlso amcDataSet.Tables("Connectivity") IsNot Nothing Then
                                                RemoveHandler amcDataSet.Tables("Connectivity").ColumnChanged, AddressOf ConnectivityPathColumnChangedInConnectivityControl
                                            End If
                                            Dim crossConnectDataSet As DataSet = FacilitiesConnectivityControl1.CrossConnectDataSet
                                            If crossConnectDataSet IsNot Nothing AndAlso crossConnectDataSet.Tables("ConnectivityPathList") IsNot Nothing Then
                                                RemoveHandler crossConnectDataSet.Tables("ConnectivityPathList").ColumnChanged, AddressOf ConnectivityPathColumnChangedInConnectivityControl
                                            End If
                                        End If
                                    End Sub)

        End If

    End Sub

    ''' <summary>
    ''' Creates a new control on each call, replacing the one held in
    ''' FacilitiesConnectivityControl1, and copies the parent edit form's work-order state into it.
    ''' </summary>
    Private Sub LoadConnectivity()
        FacilitiesConnectivityControl1 = New FacilitiesConnectivityControl
        FacilitiesConnectivityControl1.BackColor = System.Drawing.SystemColors.Control
        FacilitiesConnectivityControl1.Dock = System.Windows.Forms.DockStyle.Fill
        FacilitiesConnectivityControl1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        FacilitiesConnectivityControl1.Location = New System.Drawing.Point(0, 18)
        FacilitiesConnectivityControl1.Name = "FacilitiesConnectivityControl1"
        FacilitiesConnectivityControl1.Size = New System.Drawing.Size(586, 186)
        FacilitiesConnectivityControl1.TabIndex = 43
        FacilitiesConnectivityControl1.amcDetails.WorkOrderAttached = ParentEditForm.WorkOrderAttached
        FacilitiesConnectivityControl1.amcDetails.WorkOrderInfo = ParentEditForm.WorkOrderInfo
        ' Subscribes to completion before starting the load, so the completion event cannot be
        ' missed.
        AddHandler FacilitiesConnectivityControl1.LoadFacilitiesCompleted, AddressOf LoadConnectivityCompleted
        Try
            ' Loads records whose SetGUID matches the set's resolved guid. If starting the load
            ' throws, the error is shown and the whole set-management container is closed.
            FacilitiesConnectivityControl1.LoadByRecordGuidAsync(confSet.ResolvedSetGuid, Assignment.Fields.SetGUID, Guid.Empty, Nothing)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
            MdiContainer.Close()
        End Try
    End Sub

End Class
