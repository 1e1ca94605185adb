' Builds the sections of a work order's print or export, given the sections the user picks.
' GetExportObjects_AddObjects shows a checklist dialog built from one entry per section, saves the
' choices, checks the due date and reloads the header control. It then calls one helper per
' checked section, and each helper appends ExportableBaseObject entries to the shared lstExport
' list in a fixed order. The set-device, AS5300, Cisco and circuit helpers walk the form's cached
' DataTables and copy each row into its own single-row DataSet. For each record they add
' connectivity data fetched by GUID, and the getDS functions fetch lists by passing a ModelState
' through WinController.TransferControl.
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.UserSelection
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.CAIRS.Common.Display.Constants
Imports Unique.CAIRS.Business
Imports Unique.CAIRS.DAO
Imports Unique.WPFToolKit
Imports Unique.DTO.View
Imports Unique.CoreBase.DTO.Transfer
Imports Unique.CAIRS.Common.Display
Imports CAIRS.UICore
Imports CAIRS.ControlUtilities

Partial Public Class frm_WorkOrderDetail
    Inherits CAIRS.FrmGenericEditDetails

#Region "Save Export Selections"

    ''' <summary>
    ''' Stores each checklist item's Selected value under the key GetExportSelectionKey makes from
    ''' its caption, so the caption text is the identity of a saved choice. Any exception is wrapped
    ''' and shown in an error form instead of being rethrown, so the export that called this still
    ''' goes on.
    ''' </summary>
    Private Sub SaveExportSelections(ByVal lstItems As CheckListCollection, ByVal myBoolSetting As ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean))
        Try

            For Each item In lstItems
                myBoolSetting.SaveSetting(GetExportSelectionKey(item.Caption), item.Selected)
            Next

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, New Exception("Failed to save export preferences.", ex))
        End Try
    End Sub

#End Region

#Region " Get Exportable Objects "

    ''' <summary>
    ''' The order of steps matters. A cancelled dialog returns before anything is saved. Selections
    ''' are saved before the due-date check, so a form with no due date still remembers the choices
    ''' but adds no sections and no cancel marker. Sections are then appended in the order of the If
    ''' chain below.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As List(Of ExportableBaseObject))


        ' The same setting manager is used to build the checklist entries and to save them
        ' afterwards, so reading and writing go through one store.
        Dim myBoolSetting As New ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean)(True) 'this stores whether we should display or not
        Dim lstItems As New CheckListCollection

        ' Each returned view model is kept in a local so its Selected flag can be read after the
        ' dialog closes. The export order is set by the If chain, not by this list: Hardware is
        ' the seventh entry here but is exported after Land Radios, and Notes comes before
        ' Equipment and Services in the output although it is listed after it here.
        Dim chkWorkOrder As ChecklistViewModel = lstItems.AddItem(GetExportSelection("Work Order Information", myBoolSetting))
        Dim chkWorkCenters As ChecklistViewModel = lstItems.AddItem(GetExportSelection("Work Center", myBoolSetting))
        Dim chkSetDevice As ChecklistViewModel = lstItems.AddItem(GetExportSelection("Set Device Component", myBoolSetting))
        Dim chkCircuit As ChecklistViewModel = lstItems.AddItem(GetExportSelection("Circuit Component", myBoolSetting))
        Dim chkAccount As ChecklistViewModel = lstItems.AddItem(GetExportSelection("Account Component", myBoolSetting))
        Dim chkSubscriber As ChecklistViewModel = lstItems.AddItem(GetExportSelection("Subscriber Component", myBoolSetting))
        Dim chkHardware As ChecklistViewModel = lstItems.AddItem(GetExportSelection("Hardware Component", myBoolSetting))
        Dim chkStandardSetDevice As ChecklistViewModel = lstItems.AddItem(GetExportSelection("Standard Set Device Component", myBoolSetting))
        Dim chkBulkImportProject As ChecklistViewModel = lstItems.AddItem(GetExportSelection("Bulk Import Project Component", myBoolSetting))
        Dim chkGeneralTask As ChecklistViewModel = lstItems.AddItem(GetExportSelection("General Task Component", myBoolSetting))
        Dim chkCellPhone As ChecklistViewModel = lstItems.AddItem(GetExportSelection("Cell Phone Component", myBoolSetting))
        Dim chkAuthCodes As ChecklistViewModel = lstItems.AddItem(GetExportSelection("Authorization Code Component", myBoolSetting))
        Dim chkLandRadio As ChecklistViewModel = lstItems.AddItem(GetExportSelection("Land Radio Component", myBoolSetting))
        Dim chkAS5300 As ChecklistViewModel = lstItems.AddItem(GetExportSelection("AS5300 Set Component", myBoolSetting))
        Dim chkCisco As ChecklistViewModel = lstItems.AddItem(GetExportSelection("Cisco Set Component", myBoolSetting))
        Dim chkEquipmentServices As ChecklistViewModel = lstItems.AddItem(GetExportSelection("Equipment and Services", myBoolSetting))
        Dim chkNotes As ChecklistViewModel = lstItems.AddItem(GetExportSelection("Notes", myBoolSetting))


        ' The dialog gets lstItems as its ItemsSource, so the checks the user makes land on the
        ' same view models the If chain reads later.
        Dim frmChecks As New FrmChecklist() With {.IsAllCheckedValue = True, .ItemsSource = lstItems}
        frmChecks.Title = "Select Sections to Export"
        frmChecks.Left = Main.PositionFormGetLeft(frmChecks.Width)
        frmChecks.Top = Main.PositionFormGetTop(frmChecks.Height)

        ' ShowDialog returns a nullable Boolean. GetValueOrDefault(False) treats both an explicit
        ' False and a missing result as a cancel.
        If Not frmChecks.ShowDialog().GetValueOrDefault(False) Then
            'add blank report indicating they cancelled
            Me.GetExportObjects_AddObjects_AddCancelIndicatorIfListIsEmpty(lstExport)
            Exit Sub
        End If

        SaveExportSelections(lstItems, myBoolSetting)

        ' IsDate fails for an empty, Nothing or non-date value. In that case the user is told and
        ' the list is left exactly as it came in.
        If Not IsDate(Me.CtlWorkOrderInfo1.utxDueDate.Value) Then
            DisplayMessage.ShowMessage("Please set a due date before printing or exporting this work order.")
            Exit Sub
        End If

        'Just to make sure we reload it
        CtlWorkOrderInfo1.LoadAMC()


        ' Each test reads the view model that the dialog updated. Unchecked sections add nothing,
        ' and there is no dependency between sections.
        If chkWorkOrder.Selected = True Then GetExportObjects_AddObjects_AddWorkOrderInfo(lstExport)
        If chkWorkCenters.Selected = True Then GetExportObjects_AddObjects_AddWorkCenters(lstExport)
        If chkSetDevice.Selected = True Then GetExportObjects_AddObjects_AddSetDevices(lstExport)
        If chkCircuit.Selected = True Then GetExportObjects_AddObjects_AddCircuit(lstExport)
        ' These sections pass the form's display controls directly, with a fixed title per
        ' section.
        If chkAccount.Selected = True Then lstExport.Add(New Export.ExportableObject(Me.amcAccount, "Accounts"))
        If chkSubscriber.Selected = True Then lstExport.Add(New Export.ExportableObject(Me.amcSubscriber, "Subscribers"))
        If chkGeneralTask.Selected = True Then lstExport.Add(New Export.ExportableObject(Me.amcGeneralTask, "General Tasks"))
        If chkCellPhone.Selected = True Then lstExport.Add(New Export.ExportableObject(Me.amcCellPhone, "Cell Phones"))
        If chkAuthCodes.Selected = True Then lstExport.Add(New Export.ExportableObject(Me.amcAuthCode, "Auth Codes"))
        If chkLandRadio.Selected = True Then lstExport.Add(New Export.ExportableObject(Me.amcLandRadio, "Land Radios"))
        If chkHardware.Selected = True Then lstExport.Add(New Export.ExportableObject(Me.amcHardware, "Hardware"))
        If chkStandardSetDevice.Selected = True Then lstExport.Add(New Export.ExportableObject(Me.amcStandardSetDevice, "Standard Set Device"))
        If chkBulkImportProject.Selected = True Then lstExport.Add(New Export.ExportableObject(Me.amcBulkImportProject, "Bulk Import Project"))
        If chkAS5300.Selected = True Then GetExportObjects_AddObjects_AddAS5300Phones(lstExport)
        If chkCisco.Selected = True Then GetExportObjects_AddObjects_AddCiscoPhones(lstExport)
        If chkNotes.Selected = True Then GetExportObjects_AddObjects_AddWorkOrderNotes(lstExport)
        ' Equipment and Services exports the grid inside cntEquipmentAndServices rather than a
        ' display control.
        If chkEquipmentServices.Selected = True Then lstExport.Add(New Export.ExportableObject(Me.cntEquipmentAndServices.grdEquipmentAndServices, "Equipment and Services"))

        ' This is the same call the cancel path makes, so a run that ends with nothing added is
        ' handled like a cancel.
        Me.GetExportObjects_AddObjects_AddCancelIndicatorIfListIsEmpty(lstExport)

    End Sub

    ''' <summary>
    ''' The notes control builds its own export object, so its layout is decided there.
    ''' </summary>
    Private Sub GetExportObjects_AddObjects_AddWorkOrderNotes(ByVal lstExport As List(Of ExportableBaseObject))
        lstExport.Add(CtlWorkOrderNotes1.CreateNoteExportObject())
    End Sub

    ''' <summary>
    ''' The same header control is exported in both cases. Only the section title changes, chosen by
    ''' the parent form's IsTroubleTicket flag.
    ''' </summary>
    Private Sub GetExportObjects_AddObjects_AddWorkOrderInfo(ByVal lstExport As List(Of ExportableBaseObject))
        If m_parentForm.IsTroubleTicket Then
            lstExport.Add(New Export.ExportableObject(Me.CtlWorkOrderInfo1.amcWOHeader, "Trouble Ticket"))
        Else
            lstExport.Add(New Export.ExportableObject(Me.CtlWorkOrderInfo1.amcWOHeader, "Work Order"))
        End If

        'Datagrids do not work on the rich text box (or at least very well) So here we try to strip them down ourselfs.
        Dim strDescription As String = "<Font size=8>" & Export.ExportableObject.FormatToRichReportText(Me.utxDescription.Text) & "</font>"
        ' The description text is wrapped in size-8 font tags after FormatToRichReportText, and
        ' the third argument is True, as it is for the Request section.
        lstExport.Add(New Export.ExportableObject(strDescription, "Description", True))

        Dim strPortalRequest As String = "<Font size=8>" & Export.ExportableObject.FormatToRichReportText(Me.utxPortalRequest.Text) & "</font>"

        lstExport.Add(New Export.ExportableObject(strPortalRequest.ToString, "Request", True))

        ' Details and Status always follow Description and Request, so these four sections stay
        ' together after the header.
        lstExport.Add(New Export.ExportableObject(Me.amcWorkOrder1, "Details"))
        lstExport.Add(New Export.ExportableObject(Me.amcWorkOrder2, "Status"))
    End Sub

    ''' <summary>
    ''' LoadActivity is called once, before the loop, so every work center export object shares one
    ''' helper whose activity for this work order is already loaded. The number of objects equals
    ''' the number of field controls found on the panel.
    ''' </summary>
    Private Sub GetExportObjects_AddObjects_AddWorkCenters(ByVal lstExport As List(Of ExportableBaseObject))

        Dim lstWorkCenters As List(Of WorkCenterFieldControl) = GetWorkCenterFieldControlFromPanel()

        Dim objExportHelper As New WorkCenterExportHelper(Me.m_parentForm.WorkOrderGUID)
        objExportHelper.LoadActivity()

        For Each item In lstWorkCenters
            lstExport.Add(New WorkCenterExportHelper.WorkCenterExportObject(objExportHelper, item))
        Next
    End Sub

    ''' <summary>
    ''' The Circuits grid is always added, even with no circuits. Per-segment data is added only
    ''' when amcCircuit has a DisplayTable, and then it is read from m_dtCircuitList.
    ''' </summary>
    Private Sub GetExportObjects_AddObjects_AddCircuit(ByVal lstExport As List(Of ExportableBaseObject))

        'If there is one circuit, display it or display a prompt to let them know there is none
        'Then display all the cross connects that we have

        lstExport.Add(New Export.ExportableObject(Me.amcCircuit, "Circuits"))

        Dim circuit As Unique.CAIRS.Common.Schema.Circuit

        If Not Me.amcCircuit.DisplayTable Is Nothing Then

            circuit = New Unique.CAIRS.Common.Schema.Circuit
            ' The GUID column name is resolved from the Circuit schema and is then used to read
            ' segment rows at the inner loop.
            Dim strCircuitGUIDName As String = circuit.Fn(Unique.CAIRS.Common.Schema.Circuit.Fields.GUID, False)
            Dim strCircuitNames As String = circuit.Fn(Unique.CAIRS.Common.Schema.Circuit.Fields.Circuit_Name, False)

            Dim segmentList As New Unique.CAIRS.Common.Schema.View.SegmentList
            Dim strSegmentCircuitGUID As String = segmentList.Fn(Unique.CAIRS.Common.Schema.Segment.Fields.CircuitGUID)

            For Each circuitRow As DataRow In Me.m_dtCircuitList.Rows

                Dim blnDeleted As Boolean = ConvHelper.TryBoolean(circuitRow("Deleted").ToString, True)

                Dim dsCircuit As DataSet = Me.m_dtCircuitList.DataSet.Clone
                dsCircuit.Tables(0).ImportRow(circuitRow)

                ' The literal "GUID" column of the circuit list is used here. The "Name or Number"
                ' column gives the circuit name used in each segment's section title.
                Dim circuitGUID As Guid = GuidHelper.ObjectToGuid(circuitRow("GUID".ToString))
                Dim strCircuitName As String = circuitRow("Name or Number").ToString

                'get import stuff for each circuit segment
                Dim dsSegmentList As DataSet = getDSSegmentList(circuitGUID)
                ' For each segment, a one-row segment section is added first, followed by exactly
                ' one connectivity section, so every segment yields two entries.
                For Each segmentRow As DataRow In dsSegmentList.Tables(0).Rows

                    ' Connectivity and connection info are both looked up with the segment's own
                    ' GUID, from the column named by the Circuit schema's GUID field.
                    Dim segmentGUID As Guid = GuidHelper.ObjectToGuid(segmentRow(strCircuitGUIDName))
                    Dim circSegmentGUID As Guid = GuidHelper.ObjectToGuid(segmentRow(strCircuitGUIDName))

                    ' Each segment row is exported on its own, using the local currency symbol
                    ' from the core settings for any money values.
                    lstExport.Add(New DatasetExportObject(segmentRow, "Segments for Circuit " & strCircuitName, CoreSettingsManager.GetLocalCurrencySymbol))
                    Dim dsConnectivity As DataSet = getDSConnectivity(segmentGUID)
                    Dim dtConnectivity = dsConnectivity.Tables("ConnectivityListView")

                    ' Connection info is a second lookup, separate from the connectivity list, and
                    ' supplies the ConnectivityImportDetail table.
                    Dim dsCircuitSegmentConnectionInfo = GetCircuitSegmentConnectionInfo(circSegmentGUID)
                    Dim dtImportDetail = dsCircuitSegmentConnectionInfo.Tables("ConnectivityImportDetail")

                    'Here I need to load the connectivity import dataset and display it if it has elements.
                    If Not ADOMod.IsDataTableWithRows(dtConnectivity) AndAlso ADOMod.IsDataTableWithRows(dtImportDetail) Then
                        lstExport.Add(New DatasetExportObject(dtImportDetail, "Connectivity Import", CoreSettingsManager.GetLocalCurrencySymbol))
                    Else
                        lstExport.Add(New DatasetExportObject(dtConnectivity, "Connectivity", CoreSettingsManager.GetLocalCurrencySymbol))
                    End If

                Next

            Next

        End If

    End Sub

    ''' <summary>
    ''' Copies each row of the given table into a WorkOrderCompLastActionView.DTOBasic through
    ''' TransferFromDataSet and returns the resulting list.
    ''' </summary>
    Private Function GetExportObjects_GetCompList(dtComp As DataTable) As List(Of WorkOrderCompLastActionView.DTOBasic)
        Dim objTransfer As New TransferFromDataSet(Of WorkOrderCompLastActionView.DTOBasic)
        Return objTransfer.TransferFromDataTable(dtComp)
    End Function

    ''' <summary>
    ''' Returns with nothing added when the AS5300 list is Nothing or has no rows.
    ''' </summary>
    Private Sub GetExportObjects_AddObjects_AddAS5300Phones(ByVal lstExport As List(Of ExportableBaseObject))
        If Not ADOMod.IsDataTableWithRows(Me.m_dtAS5300List) Then Exit Sub

        For Each phoneRow As DataRow In Me.m_dtAS5300List.Rows

            Dim blnDeleted As Boolean = ConvHelper.TryBoolean(phoneRow("Deleted").ToString, True)

            ' DataSet.Clone copies the schema without rows, and ImportRow then adds this one
            ' phone, so the display control initialised at table 0 shows only this record.
            Dim dsPhone As DataSet = Me.m_dtAS5300List.DataSet.Clone
            dsPhone.Tables(0).ImportRow(phoneRow)

            Dim o As New AddModifyDisplayControl
            o.Initialize(dsPhone, 0, False)
            Dim strNumber As String = phoneRow("Name or Number").ToString

            ' Deleted phones get a "- Deleted" title and no connectivity sections at all.
            If blnDeleted Then
                lstExport.Add(New Export.ExportableObject(o, "AS5300 Phone (" & strNumber & ") - Deleted"))
            Else
                lstExport.Add(New Export.ExportableObject(o, "AS5300 Phone (" & strNumber & ")"))

                'Add connectivity information.
                Dim phoneGUID As Guid = CType(phoneRow("GUID".ToString), Guid)
                Dim ds = GetAS5300ConnectionInfo(phoneGUID)

                ' When no connection info comes back, a single text entry saying so replaces the
                ' connectivity sections.
                If Not ds Is Nothing Then

                    Dim dtConnectivity = ds.Tables("Connectivity")
                    Dim dtConnectivityPathList = ds.Tables("ConnectivityPathList")
                    Dim dtConnectivityImportDetail = ds.Tables("ConnectivityImportDetail")

                    Dim oConn As New AddModifyDisplayControl
                    ' The Connectivity table is always exported when data exists, even if it has
                    ' no rows.
                    oConn.Initialize(ds, dtConnectivity)
                    lstExport.Add(New Export.ExportableObject(oConn, "Connectivity (" & strNumber & ")"))
                    Dim objImport As New AddModifyDisplayControl
                    ' Unlike circuits, this test looks at the path list rather than the
                    ' connectivity table. Import detail replaces Connection Paths only when there
                    ' are no paths and there are import rows; otherwise the path list is shown,
                    ' possibly empty.
                    If Not ADOMod.IsDataTableWithRows(dtConnectivityPathList) AndAlso ADOMod.IsDataTableWithRows(dtConnectivityImportDetail) Then
                        objImport.Initialize(ds, dtConnectivityImportDetail)
                        lstExport.Add(New Export.ExportableObject(objImport, "Connectivity Import (" & strNumber & ")"))
                    Else
                        objImport.Initialize(ds, dtConnectivityPathList)
                        lstExport.Add(New Export.ExportableObject(objImport, "Connection Paths (" & strNumber & ")"))
                    End If

                Else
                    lstExport.Add(New Export.ExportableObject("Connectivity: ", " AS5300 Phone (" & strNumber & ") has no connectivity information available.", False))
                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Follows the same steps as the AS5300 helper, using the Cisco list and
    ''' GetCiscoConnectionInfo, and produces the same titles with "Cisco Phone".
    ''' </summary>
    Private Sub GetExportObjects_AddObjects_AddCiscoPhones(ByVal lstExport As List(Of ExportableBaseObject))

        If Not ADOMod.IsDataTableWithRows(Me.m_dtCiscoList) Then Exit Sub

        Dim state = LoadRelatedRecords_GetDisplaySchema("CiscoSets")

        For Each phoneRow As DataRow In Me.m_dtCiscoList.Rows

            Dim blnDeleted As Boolean = ConvHelper.TryBoolean(phoneRow("Deleted").ToString, True)

            Dim dsPhone As DataSet = Me.m_dtCiscoList.DataSet.Clone
            dsPhone.Tables(0).ImportRow(phoneRow)

            Dim o As New AddModifyDisplayControl
            o.Initialize(dsPhone, 0, False)
            Dim strNumber As String = phoneRow("Name or Number").ToString

            If blnDeleted Then
                lstExport.Add(New Export.ExportableObject(o, "Cisco Phone (" & strNumber & ") - Deleted"))
            Else
                lstExport.Add(New Export.ExportableObject(o, "Cisco Phone (" & strNumber & ")"))

                'Add connectivity information.
                Dim phoneGUID As Guid = CType(phoneRow("GUID".ToString), Guid)
                Dim ds = GetCiscoConnectionInfo(phoneGUID)

                If Not ds Is Nothing Then

                    Dim dtConnectivity = ds.Tables("Connectivity")
                    Dim dtConnectivityPathList = ds.Tables("ConnectivityPathList")
                    Dim dtConnectivityImportDetail = ds.Tables("ConnectivityImportDetail")

                    Dim oConn As New AddModifyDisplayControl
                    oConn.Initialize(ds, dtConnectivity)
                    lstExport.Add(New Export.ExportableObject(oConn, "Connectivity (" & strNumber & ")"))

                    Dim objImport As New AddModifyDisplayControl

                    If Not ADOMod.IsDataTableWithRows(dtConnectivityPathList) AndAlso ADOMod.IsDataTableWithRows(dtConnectivityImportDetail) Then
                        objImport.Initialize(ds, dtConnectivityImportDetail)
                        lstExport.Add(New Export.ExportableObject(objImport, "Connectivity Import (" & strNumber & ")"))
                    Else
                        objImport.Initialize(ds, dtConnectivityPathList)
                        lstExport.Add(New Export.ExportableObject(objImport, "Connection Paths (" & strNumber & ")"))
                    End If
                Else
                    lstExport.Add(New Export.ExportableObject("Connectivity: ", " Cisco Phone (" & strNumber & ") has no connectivity information available.", False))
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Runs only when the device list exists and has rows. Each device is copied into its own
    ''' one-row DataSet, as the phone helpers do.
    ''' </summary>
    Private Sub GetExportObjects_AddObjects_AddSetDevices(ByVal lstExport As List(Of ExportableBaseObject))

        If Not Me.m_dtDeviceList Is Nothing AndAlso Me.m_dtDeviceList.Rows.Count > 0 Then
            'because we now have to display deleted devices we need to save a list

            Dim desc As ModelState
            desc = LoadRelatedRecords_GetDisplaySchema("SetDevices")

            Dim ds As DataSet = CType(desc.HashTable("DataSet"), DataSet)

            For Each devicerow As DataRow In Me.m_dtDeviceList.Rows

                Dim blnDeleted As Boolean = ConvHelper.TryBoolean(devicerow("Deleted").ToString, True)
                Dim dsDevice As DataSet = Me.m_dtDeviceList.DataSet.Clone
                dsDevice.Tables(0).ImportRow(devicerow)
                Dim o As New AddModifyDisplayControl
                o.Initialize(dsDevice, 0, False)

                ' A deleted device gets only its own section, titled with "- Deleted". A live
                ' device's section is titled with the bare name or number, with no "Set Device"
                ' prefix.
                If blnDeleted Then
                    lstExport.Add(New Export.ExportableObject(o, "Set Device (" & devicerow("Name or Number").ToString() & ") - Deleted"))
                Else
                    lstExport.Add(New Export.ExportableObject(o, devicerow("Name or Number").ToString))

                    'Add connectivity information.
                    Dim setDeviceGUID As Guid = CType(devicerow("GUID".ToString), Guid)
                    Dim dsconn = GetSetConnectionInfo(setDeviceGUID)

                    ' A live device with connection info yields four sections in this order: the
                    ' device, Buttons, Connectivity, and then either Connectivity Import or
                    ' Connection Paths.
                    If Not dsconn Is Nothing Then

                        Dim dtConnectivity = dsconn.Tables("Connectivity")
                        Dim dtConnectivityPathList = dsconn.Tables("ConnectivityPathList")
                        Dim dtConnectivityImportDetail = dsconn.Tables("ConnectivityImportDetail")

                        ' The schema object is used only to resolve column names through Fn for
                        ' the formatting below.
                        Dim button = New Unique.CAIRS.Common.Schema.View.ConfiguredSetComponentButtons

                        Dim dsButton As DataSet = GetButtonInfo(GuidHelper.ObjectToGuid(devicerow("GUID".ToString)))
                        ' Underscores are removed from the column names before the captions and
                        ' widths are set, so the Fn lookups below are made against the renamed
                        ' columns.
                        Unique.CAIRS.Common.Display.Utilities.RemoveUnderscoresFromColumnNames(dsButton)

                        Dim dtFmtButt As DataTable = dsButton.Tables(0)

                        With button
                            ' The directory number column is captioned "Btn". The five flag
                            ' columns are set to width 50 and Comment to 500 through
                            ' Properties.ColumnWidth, so the wide comment column gets most of the
                            ' space.
                            dtFmtButt.Columns(.Fn(.Fields.Directory_Number)).Caption = "Btn"
                            Properties.ColumnWidth(dtFmtButt.Columns(.Fn(.Fields.Dialable))) = 50
                            Properties.ColumnWidth(dtFmtButt.Columns(.Fn(.Fields.Answerable))) = 50
                            Properties.ColumnWidth(dtFmtButt.Columns(.Fn(.Fields.DialOnly))) = 50
                            Properties.ColumnWidth(dtFmtButt.Columns(.Fn(.Fields.Hotline))) = 50
                            Properties.ColumnWidth(dtFmtButt.Columns(.Fn(.Fields.PrimaryLineDevice))) = 50
                            Properties.ColumnWidth(dtFmtButt.Columns(.Fn(.Fields.Comment))) = 500
                        End With


                        Dim oButt As New AddModifyDisplayControl
                        ' The display control is built from the formatted table, so the caption
                        ' and width changes above appear in the export.
                        oButt.Initialize(dsButton, dtFmtButt)

                        lstExport.Add(New Export.ExportableObject(oButt, "Buttons(" & devicerow("Name or Number").ToString & ")"))

                        Dim oConn As New AddModifyDisplayControl
                        oConn.Initialize(dsconn, dtConnectivity)
                        lstExport.Add(New Export.ExportableObject(oConn, "Connectivity (" & devicerow("Name or Number").ToString & ")"))
                        Dim objImport As New AddModifyDisplayControl
                        ' This uses the same rule as the phone helpers: import detail is shown
                        ' only when there are no connection paths and there are import rows.
                        If Not ADOMod.IsDataTableWithRows(dtConnectivityPathList) AndAlso ADOMod.IsDataTableWithRows(dtConnectivityImportDetail) Then
                            objImport.Initialize(dsconn, dtConnectivityImportDetail)
                            lstExport.Add(New Export.ExportableObject(objImport, "Connectivity Import (" & devicerow("Name or Number").ToString & ")"))
                        Else
                            objImport.Initialize(dsconn, dtConnectivityPathList)
                            lstExport.Add(New Export.ExportableObject(objImport, "Connection Paths (" & devicerow("Name or Number").ToString & ")"))
                        End If

                    Else
                        lstExport.Add(New Export.ExportableObject("Connectivity: ", " Set Device (" & devicerow("Name or Number").ToString & ") has no connectivity information available.", False))
                    End If
                End If
            Next
        End If

    End Sub

#End Region


#Region " Get Related Display Records "

    ''' <summary>
    ''' Asks the controller for the "Segment.LIST" model with the circuit GUID in the state's
    ''' HashTable. After TransferControl it reads back the "DataSet" entry as the result. The caller
    ''' indexes Tables(0) directly, so the controller must leave a DataSet with at least one table
    ''' there.
    ''' </summary>
    Private Function getDSSegmentList(ByVal circuitGUID As Guid) As DataSet

        Dim state As New ModelState("Segment.LIST")
        state.HashTable.Add("GUID", circuitGUID)

        WinController.TransferControl(state)

        Return CType(state.HashTable("DataSet"), DataSet)

    End Function

    ''' <summary>
    ''' Uses the same request pattern with "Connectivity.LIST". The caller passes a segment GUID
    ''' here, and the caller reads a table named ConnectivityListView from the result.
    ''' </summary>
    Private Function getDSConnectivity(ByVal crossConnectGUID As Guid) As DataSet

        Dim state As New ModelState("Connectivity.LIST")
        state.HashTable.Add("GUID", crossConnectGUID)

        WinController.TransferControl(state)

        Return CType(state.HashTable("DataSet"), DataSet)

    End Function

    ''' <summary>
    ''' Reads the Number column of the first row of the first table, using the CiscoMenuList field
    ''' name as the column name. Rows(0) throws when the table is empty, so callers must pass a
    ''' DataSet that has at least one row.
    ''' </summary>
    Private Function GetCiscoNumber(ByVal dsDevice As DataSet) As String

        Dim dr As DataRow = dsDevice.Tables(0).Rows(0)
        Return StringManip.ObjectToString(dr(Unique.CAIRS.Common.Schema.View.CiscoMenuList.Fields.Number.ToString))

    End Function

    ''' <summary>
    ''' Reads the AS5300 number the same way, with the column named by the AS5300MenuList Number
    ''' field, and it has the same need for a first row.
    ''' </summary>
    Private Function GetAS5300Number(ByVal dsDevice As DataSet) As String

        Dim dr As DataRow = dsDevice.Tables(0).Rows(0)
        Return StringManip.ObjectToString(dr(Unique.CAIRS.Common.Schema.View.AS5300MenuList.Fields.Number.ToString))

    End Function

#End Region

End Class
