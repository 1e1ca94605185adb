' Loads a work order's components into per-type display controls and tabs on this form.
' LoadWorkOrderComponents passes the work order GUID through a ModelState to the business layer
' and wraps the result in a component helper. If the result has groups, each group is routed by
' its type name to LoadComponentValuesToAMC, its table is stored in a matching m_dt field, and
' tabs for types that were not loaded are then hidden. Otherwise the caller's related-records
' table is split by the first segment of each row's action key, and each part is passed to
' LoadRelatedRecords_ProcessByType through a small per-type wrapper.
Imports System.Data.SqlClient
Imports Unique.Cairs
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Core.Business.WizardLogic

Partial Public Class frm_WorkOrderDetail
    Inherits CAIRS.FrmGenericEditDetails

    'Work order components
#Region "Load WorkOrder Components"

#Region "Load (Caller)"

    'this is a hack, this should not be call if the form is not run in wizard mode.

#End Region

#Region "Load Single Component Types"

    ''' <summary>
    ''' Any exception from either branch, including the helper calls below, is caught here and shown
    ''' as an error form wrapping the original exception. Controls already filled before the failure
    ''' keep their data.
    ''' </summary>
    Private Sub LoadWorkOrderComponents(ByVal dtRelatedRecords As DataTable)
        Try
            'Calls the custom source code generated business object to retrieve the list of components
            Dim model As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("WorkOrderMain.LIST.CustomBOLoadComponents")
            ' The same ModelState instance carries the GUID into TransferControl, and after the
            ' transfer it is handed to the component helper, so these three steps run in this
            ' order.
            model.HashTable("GUID") = m_WorkOrderGUID
            WinController.TransferControl(model)

            Dim ComponentHelper = New Unique.Framework.Orders.CustomBO.Component.Model.ComponentModelHelper(model)
            Dim retVal = ComponentHelper.Component

            'If any group exists then the component is attached to the tasks/workorders.
            'If it is not, then it is not attached to the task yet.
            If (retVal.Groups.Count > 0) Then
                LoadWorkOrderComponents_AttachedToWOTT(retVal)
            Else
                ' The related-records table is used only on this branch. When the business layer
                ' returns groups, it is ignored.
                LoadRelatedRecords(dtRelatedRecords)
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, New ApplicationException("An error occurred while loading components.", ex), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each group is matched by the exact string of its ComponentType, so "Set Device" and
    ''' "Standard Set Device" never overlap. Every case passes the same kind of arguments to
    ''' LoadComponentValuesToAMC: the tab, a name, the enum type, a query key, the form's control
    ''' for that type and the parent form's matching control. The returned table goes into the
    ''' type's m_dt field. If two groups share a type, the later one overwrites the field, and the
    ''' type is added to the list twice, which Contains treats like once.
    ''' </summary>
    Private Sub LoadWorkOrderComponents_AttachedToWOTT(AllComponentGroups As Unique.Framework.Orders.CustomBO.Component.Model.ComponentMain)
        Dim listOfComponentTypes As New List(Of ClsComponent.ComponentTypes)

        For Each componentGroup As Unique.Framework.Orders.CustomBO.Component.Model.ComponentGroup In AllComponentGroups.Groups
            Dim ComponentLoaded As DataTable = componentGroup.ToDataTable
            ' Types named here carry spaces ("Cisco Set", "Authorization Code"), unlike the
            ' action-key prefixes matched in LoadRelatedRecords ("CiscoPhone",
            ' "AuthorizationCodes").
            Select Case componentGroup.ComponentType.ToString
                Case "Cisco Set"
                    m_dtCiscoList = LoadComponentValuesToAMC(componentGroup.ToDataTable, ComponentTabs.CiscoSet, "CiscoSets", ClsComponent.ComponentTypes.CiscoSet, "CiscoPhone.LIST.SelectForWorkOrder", amcCiscoSet, m_parentForm.dcCiscoSet)
                    listOfComponentTypes.Add(ClsComponent.ComponentTypes.CiscoSet)

                Case "Set Device"
                    m_dtDeviceList = LoadComponentValuesToAMC(componentGroup.ToDataTable, ComponentTabs.SetDevice, "SetDevices", ClsComponent.ComponentTypes.SetDevice, "SetManagement.SELECT.WorkOrder", amcSetDevice, m_parentForm.dcSetDevice)
                    listOfComponentTypes.Add(ClsComponent.ComponentTypes.SetDevice)

                Case "Cell Phone"
                    m_dtCellPhoneList = LoadComponentValuesToAMC(componentGroup.ToDataTable, ComponentTabs.CellPhone, "CellPhones", ClsComponent.ComponentTypes.CellPhone, "CellPhone.LIST.DisplayForWorkOrder", amcCellPhone, m_parentForm.dcCellPhone)
                    listOfComponentTypes.Add(ClsComponent.ComponentTypes.CellPhone)

                Case "Account"
                    m_dtAccountList = LoadComponentValuesToAMC(componentGroup.ToDataTable, ComponentTabs.Account, "BillingAccounts", ClsComponent.ComponentTypes.Account, "BillingAccount.SELECT", amcAccount, m_parentForm.dcAccount)
                    listOfComponentTypes.Add(ClsComponent.ComponentTypes.Account)

                Case "Authorization Code"
                    m_dtAuthCodeList = LoadComponentValuesToAMC(componentGroup.ToDataTable, ComponentTabs.AuthCode, "AuthCodes", ClsComponent.ComponentTypes.AuthCode, "AuthorizationCodes.SELECT", amcAuthCode, m_parentForm.dcAuthCode)
                    listOfComponentTypes.Add(ClsComponent.ComponentTypes.AuthCode)

                Case "Circuit"
                    m_dtCircuitList = LoadComponentValuesToAMC(componentGroup.ToDataTable, ComponentTabs.Circuit, "Circuits", ClsComponent.ComponentTypes.Circuit, "Circuit.LIST.SelectForWorkOrder", amcCircuit, m_parentForm.dcCircuit)
                    listOfComponentTypes.Add(ClsComponent.ComponentTypes.Circuit)

                Case "Land Radio"
                    m_dtLandRadioList = LoadComponentValuesToAMC(componentGroup.ToDataTable, ComponentTabs.LandRadio, "LandRadios", ClsComponent.ComponentTypes.LandRadio, "LandRadio.LIST.SelectForWorkOrder", amcLandRadio, m_parentForm.dcLandRadio)
                    listOfComponentTypes.Add(ClsComponent.ComponentTypes.LandRadio)

                Case "AS5300 Set"
                    m_dtAS5300List = LoadComponentValuesToAMC(componentGroup.ToDataTable, ComponentTabs.AS5300Set, "AS5300Sets", ClsComponent.ComponentTypes.AS5300Set, "AS5300Phone.LIST.SelectForWorkOrder", amcAS5300Set, m_parentForm.dcAS5300Set)
                    listOfComponentTypes.Add(ClsComponent.ComponentTypes.AS5300Set)

                Case "Subscriber"
                    m_dtSubscriberList = LoadComponentValuesToAMC(componentGroup.ToDataTable, ComponentTabs.Subscriber, "Subscribers", ClsComponent.ComponentTypes.Subscriber, "Subscribers.SELECT.SelectForWorkOrders", amcSubscriber, m_parentForm.dcSubscriber)
                    listOfComponentTypes.Add(ClsComponent.ComponentTypes.Subscriber)

                Case "Hardware"
                    m_dtHardwareList = LoadComponentValuesToAMC(componentGroup.ToDataTable, ComponentTabs.Hardware, "Hardware", ClsComponent.ComponentTypes.Hardware, "Hardware.LIST.SelectForWorkOrder", amcHardware, m_parentForm.dcHardware)
                    listOfComponentTypes.Add(ClsComponent.ComponentTypes.Hardware)

                Case "Standard Set Device"
                    m_dtStandardSetDeviceList = LoadComponentValuesToAMC(componentGroup.ToDataTable, ComponentTabs.StandardSetDevice, "StandardSetDevice", ClsComponent.ComponentTypes.StandardSetDevice, "StandardSetDevice.LIST.SelectForWorkOrder", amcStandardSetDevice, m_parentForm.dcStandardSetDevice)
                    listOfComponentTypes.Add(ClsComponent.ComponentTypes.StandardSetDevice)

                Case "Bulk Import Project"
                    m_dtBulkImportProjectList = LoadComponentValuesToAMC(componentGroup.ToDataTable, ComponentTabs.BulkImportProject, "BulkImportProject", ClsComponent.ComponentTypes.BulkImportProject, "BulkImportProject.LIST.SelectForWorkOrder", amcBulkImportProject, m_parentForm.dcBulkImportProject)
                    listOfComponentTypes.Add(ClsComponent.ComponentTypes.BulkImportProject)

                ' General tasks use the General tab and the parent's dcGeneral control rather than
                ' names that follow the case label.
                Case "General Task"
                    m_dtGeneralTaskList = LoadComponentValuesToAMC(componentGroup.ToDataTable, ComponentTabs.General, "General", ClsComponent.ComponentTypes.General, "GeneralTask.LIST.SelectForWorkOrder", amcGeneralTask, m_parentForm.dcGeneral)
                    listOfComponentTypes.Add(ClsComponent.ComponentTypes.General)
                ' An unrecognised type only raises a message box and adds nothing to the list. Its
                ' data is skipped, and loading continues with the next group.
                Case Else
                    MsgBox("Don't know what to do " & componentGroup.ComponentType.ToString & " is not found.")
            End Select
        Next

        ' Only types collected above keep their tabs. For example, if the groups were "Circuit"
        ' and "Account", those two tabs stay visible and every other component tab is refreshed
        ' and hidden.
        RemoveLastOfComponents(listOfComponentTypes)
    End Sub


    ''' <summary>
    ''' Runs when the business layer returned no groups. With zero rows, RemoveLastOfComponents gets
    ''' no keep list, so every component tab is hidden and nothing is loaded.
    ''' </summary>
    Private Sub LoadRelatedRecords(dtRelatedRecords As DataTable)
        If dtRelatedRecords.Rows.Count = 0 Then
            RemoveLastOfComponents()
            Return
        End If

        ' Clone copies only the schema, so each per-type table starts empty. Adding a source row's
        ' ItemArray then lines up column for column with the original table.
        Dim dtSubscriber As DataTable = dtRelatedRecords.Clone()
        Dim dtHardware As DataTable = dtRelatedRecords.Clone()
        Dim dtStandardSetDevice As DataTable = dtRelatedRecords.Clone()
        Dim dtBulkImportProjectList As DataTable = dtRelatedRecords.Clone()
        Dim dtAccount As DataTable = dtRelatedRecords.Clone()
        Dim dtSetMain As DataTable = dtRelatedRecords.Clone()
        Dim dtCircuit As DataTable = dtRelatedRecords.Clone()
        Dim dtCellPhone As DataTable = dtRelatedRecords.Clone()
        Dim dtAuthCode As DataTable = dtRelatedRecords.Clone()
        Dim dtGeneralTask As DataTable = dtRelatedRecords.Clone()
        Dim dtLandRadio As DataTable = dtRelatedRecords.Clone()
        Dim dtCiscoSet As DataTable = dtRelatedRecords.Clone()
        Dim dtAS5300Set As DataTable = dtRelatedRecords.Clone()

        For Each row As DataRow In dtRelatedRecords.Rows
            ' Only the text before the first dot decides the type. For example,
            ' "Circuit.LIST.SelectForWorkOrder" gives "Circuit", and the row goes to dtCircuit. A
            ' DBNull action key makes CStr throw, which ends the load in LoadWorkOrderComponents'
            ' Catch.
            Dim Parts As String() = Split(CStr(row(WorkOrderCompLastActionView.Fields.Action_Key.ToString)), ".")
            Select Case CStr(Parts(0))
                Case "Subscribers"
                    dtSubscriber.Rows.Add(row.ItemArray)
                Case "Hardware"
                    dtHardware.Rows.Add(row.ItemArray)
                Case "StandardSetDevice"
                    dtStandardSetDevice.Rows.Add(row.ItemArray)
                Case "BulkImportProject"
                    dtBulkImportProjectList.Rows.Add(row.ItemArray)
                ' Both the singular action-key prefix and the plural name used elsewhere in this
                ' file are accepted for several types.
                Case "Circuit", "Circuits"
                    dtCircuit.Rows.Add(row.ItemArray)

                Case "BillingAccount", "BillingAccounts"
                    dtAccount.Rows.Add(row.ItemArray)

                ' Five different prefixes all feed the single set-device table and its tab.
                Case "ConfiguredSetDevice", "SetManagement", "MultilineHuntGroupManagment", "SetMain", "SetDevices"
                    dtSetMain.Rows.Add(row.ItemArray)

                Case "CellPhone", "CellPhones"
                    dtCellPhone.Rows.Add(row.ItemArray)

                Case "AuthorizationCodes", "AuthCodes"
                    dtAuthCode.Rows.Add(row.ItemArray)

                Case "GeneralTask", "General"
                    dtGeneralTask.Rows.Add(row.ItemArray)

                Case "LandRadio", "LandRadios"
                    dtLandRadio.Rows.Add(row.ItemArray)

                Case "AS5300Phone", "AS5300Sets"
                    dtAS5300Set.Rows.Add(row.ItemArray)

                Case "CiscoPhone", "CiscoSets"
                    dtCiscoSet.Rows.Add(row.ItemArray)

                ' A row with an unrecognised prefix is reported in a message box and not copied to
                ' any table.
                Case Else
                    MsgBox("Don't know what to do " & Parts(0) & " is not found.")
            End Select
        Next
        ' Every split table is passed on, including empty ones. Unlike the grouped path, this
        ' branch does not call RemoveLastOfComponents, so it does not hide tabs itself.
        LoadRelatedRecords_Subscriber(dtSubscriber)
        LoadRelatedRecords_Hardware(dtHardware)
        LoadRelatedRecords_StandardSetDevice(dtStandardSetDevice)
        LoadRelatedRecords_BulkImportProject(dtBulkImportProjectList)
        LoadRelatedRecords_Circuit(dtCircuit)
        LoadRelatedRecords_Account(dtAccount)
        LoadRelatedRecords_AuthCode(dtAuthCode)
        LoadRelatedRecords_GeneralTask(dtGeneralTask)
        LoadRelatedRecords_SetMain(dtSetMain)
        LoadRelatedRecords_CellPhone(dtCellPhone)
        LoadRelatedRecords_LandRadio(dtLandRadio)
        LoadRelatedRecords_AS5300Set(dtAS5300Set)
        LoadRelatedRecords_CiscoSet(dtCiscoSet)
    End Sub

#End Region

#Region "Base on returned set"

    ''' <summary>
    ''' Walks a fixed list of component controls and tabs and hides each one whose type is not in
    ''' the keep list. If the list is Nothing, which is the default and the value used for an empty
    ''' related-records table, every listed tab is hidden.
    ''' </summary>
    Private Sub RemoveLastOfComponents(Optional componentTypteKeepLst As List(Of ClsComponent.ComponentTypes) = Nothing)
        RemoveLastOfComponents_Single(componentTypteKeepLst, amcSetDevice, ClsComponent.ComponentTypes.SetDevice, ComponentTabs.SetDevice)
        RemoveLastOfComponents_Single(componentTypteKeepLst, amcSubscriber, ClsComponent.ComponentTypes.Subscriber, ComponentTabs.Subscriber)
        RemoveLastOfComponents_Single(componentTypteKeepLst, amcCircuit, ClsComponent.ComponentTypes.Circuit, ComponentTabs.Circuit)
        RemoveLastOfComponents_Single(componentTypteKeepLst, amcAccount, ClsComponent.ComponentTypes.Account, ComponentTabs.Account)
        RemoveLastOfComponents_Single(componentTypteKeepLst, amcCellPhone, ClsComponent.ComponentTypes.CellPhone, ComponentTabs.CellPhone)
        RemoveLastOfComponents_Single(componentTypteKeepLst, amcAuthCode, ClsComponent.ComponentTypes.AuthCode, ComponentTabs.AuthCode)
        RemoveLastOfComponents_Single(componentTypteKeepLst, amcGeneralTask, ClsComponent.ComponentTypes.General, ComponentTabs.General)
        RemoveLastOfComponents_Single(componentTypteKeepLst, amcLandRadio, ClsComponent.ComponentTypes.LandRadio, ComponentTabs.LandRadio)
        RemoveLastOfComponents_Single(componentTypteKeepLst, amcAS5300Set, ClsComponent.ComponentTypes.AS5300Set, ComponentTabs.AS5300Set)
        RemoveLastOfComponents_Single(componentTypteKeepLst, amcCiscoSet, ClsComponent.ComponentTypes.CiscoSet, ComponentTabs.CiscoSet)
        RemoveLastOfComponents_Single(componentTypteKeepLst, amcSetDevice, ClsComponent.ComponentTypes.SetDevice, ComponentTabs.SetDevice)
        RemoveLastOfComponents_Single(componentTypteKeepLst, amcHardware, ClsComponent.ComponentTypes.Hardware, ComponentTabs.Hardware)
        RemoveLastOfComponents_Single(componentTypteKeepLst, amcStandardSetDevice, ClsComponent.ComponentTypes.StandardSetDevice, ComponentTabs.StandardSetDevice)
        RemoveLastOfComponents_Single(componentTypteKeepLst, amcBulkImportProject, ClsComponent.ComponentTypes.BulkImportProject, ComponentTabs.BulkImportProject)

    End Sub

    ''' <summary>
    ''' A type survives only when a non-null keep list contains it. Otherwise its control is
    ''' refreshed and its tab, looked up by the ComponentTabs value, is made invisible.
    ''' </summary>
    Private Sub RemoveLastOfComponents_Single(componentTypteKeepLst As List(Of ClsComponent.ComponentTypes), amcControl As AddModifyDisplayControl, componentType As ClsComponent.ComponentTypes, componentTab As ComponentTabs)
        'Clears the AMC if there has been no loaded components of its type
        If componentTypteKeepLst Is Nothing OrElse Not componentTypteKeepLst.Contains(componentType) Then
            amcControl.Refresh()
            Me.UltraTabControl1.Tabs(componentTab).Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Each LoadRelatedRecords_ wrapper forwards its split table with the fixed tab, name, type,
    ''' query key and control pair for one component type.
    ''' </summary>
    Private Sub LoadRelatedRecords_Subscriber(dtSubList As DataTable)
        LoadRelatedRecords_ProcessByType(dtSubList, ComponentTabs.Subscriber, "Subscribers", ClsComponent.ComponentTypes.Subscriber, "Subscribers.SELECT.SelectForWorkOrders", amcSubscriber, m_parentForm.dcSubscriber)
    End Sub

    Private Sub LoadRelatedRecords_Hardware(dtSubList As DataTable)
        LoadRelatedRecords_ProcessByType(dtSubList, ComponentTabs.Hardware, "Hardware", ClsComponent.ComponentTypes.Hardware, "Hardware.LIST.SelectForWorkOrder", amcHardware, Me.m_parentForm.dcHardware)
    End Sub

    Private Sub LoadRelatedRecords_StandardSetDevice(dtSubList As DataTable)
        LoadRelatedRecords_ProcessByType(dtSubList, ComponentTabs.StandardSetDevice, "StandardSetDevice", ClsComponent.ComponentTypes.StandardSetDevice, "StandardSetDevice.LIST.SelectForWorkOrder", amcStandardSetDevice, Me.m_parentForm.dcStandardSetDevice)
    End Sub

    Private Sub LoadRelatedRecords_BulkImportProject(dtSubList As DataTable)
        LoadRelatedRecords_ProcessByType(dtSubList, ComponentTabs.BulkImportProject, "BulkImportProject", ClsComponent.ComponentTypes.BulkImportProject, "BulkImportProject.LIST.SelectForWorkOrder", amcBulkImportProject, Me.m_parentForm.dcBulkImportProject)
    End Sub

    ''' <summary>
    ''' This path uses the "Circuit.SELECT" query key, while the grouped path uses
    ''' "Circuit.LIST.SelectForWorkOrder" for circuits.
    ''' </summary>
    Private Sub LoadRelatedRecords_Circuit(dtCircuitList As DataTable)
        LoadRelatedRecords_ProcessByType(dtCircuitList, ComponentTabs.Circuit, "Circuits", ClsComponent.ComponentTypes.Circuit, "Circuit.SELECT", amcCircuit, m_parentForm.dcCircuit)
    End Sub

    Private Sub LoadRelatedRecords_Account(dtAcctList As DataTable)
        LoadRelatedRecords_ProcessByType(dtAcctList, ComponentTabs.Account, "BillingAccounts", ClsComponent.ComponentTypes.Account, "BillingAccount.SELECT", amcAccount, m_parentForm.dcAccount)
    End Sub

    Private Sub LoadRelatedRecords_AuthCode(dtAuthCodeList As DataTable)
        LoadRelatedRecords_ProcessByType(dtAuthCodeList, ComponentTabs.AuthCode, "AuthCodes", ClsComponent.ComponentTypes.AuthCode, "AuthorizationCodes.SELECT", amcAuthCode, m_parentForm.dcAuthCode)
    End Sub

    ''' <summary>
    ''' This path uses the "GeneralTask.SELECT" query key, while the grouped path uses
    ''' "GeneralTask.LIST.SelectForWorkOrder".
    ''' </summary>
    Private Sub LoadRelatedRecords_GeneralTask(dtGeneralTaskList As DataTable)
        LoadRelatedRecords_ProcessByType(dtGeneralTaskList, ComponentTabs.General, "General", ClsComponent.ComponentTypes.General, "GeneralTask.SELECT", amcGeneralTask, m_parentForm.dcGeneral)
    End Sub

    Private Sub LoadRelatedRecords_LandRadio(dtLandRadioList As DataTable)
        LoadRelatedRecords_ProcessByType(dtLandRadioList, ComponentTabs.LandRadio, "LandRadios", ClsComponent.ComponentTypes.LandRadio, "LandRadio.LIST.SelectForWorkOrder", amcLandRadio, m_parentForm.dcLandRadio)
    End Sub

    Private Sub LoadRelatedRecords_AS5300Set(dtAS5300SetList As DataTable)
        LoadRelatedRecords_ProcessByType(dtAS5300SetList, ComponentTabs.AS5300Set, "AS5300Sets", ClsComponent.ComponentTypes.AS5300Set, "AS5300Phone.LIST.SelectForWorkOrder", amcAS5300Set, m_parentForm.dcAS5300Set)
        ' The AS5300 table is also kept in m_dtAS5300List, the same field the grouped path fills.
        ' Among the wrappers, only this one and the Cisco one store their table in a form field.
        m_dtAS5300List = dtAS5300SetList
    End Sub

    Private Sub LoadRelatedRecords_CiscoSet(dtCiscoSetList As DataTable)
        LoadRelatedRecords_ProcessByType(dtCiscoSetList, ComponentTabs.CiscoSet, "CiscoSets", ClsComponent.ComponentTypes.CiscoSet, "CiscoPhone.LIST.SelectForWorkOrder", amcCiscoSet, m_parentForm.dcCiscoSet)
        ' Same as the AS5300 wrapper: the split Cisco table is kept in m_dtCiscoList, the field
        ' the grouped path assigns for "Cisco Set".
        m_dtCiscoList = dtCiscoSetList
    End Sub

#End Region

#End Region


End Class
