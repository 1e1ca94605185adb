' Opens the edit form for a work order component row that is raised through each component
' control's GridHeaderClick event, but only when the parent form has that component type active,
' the work order exists and its status is NotStarted; rows flagged Deleted are refused with a
' message. Each returned edit form gets ComponentClosed attached, either through FormClosed or,
' for set devices, through WorkOrderInfo.OnComponentClosed, so the work order's related records
' reload when the editor closes. DeActivateComponents clears every component flag on the parent
' form and ActivateComponent turns one back on by name. The last two functions build export
' checklist items whose selected state is stored per caption.
Option Strict On
Option Explicit On
Imports System.ComponentModel
Imports CAIRS.Utilities
Imports Unique.CAIRS
Imports Unique.WPFToolKit
Imports System.Windows.Threading

Partial Public Class frm_WorkOrderDetail
    Inherits FrmGenericEditDetails

    'Required by the Windows Form Designer

#Region " Work Order Components "

    ''' <summary>
    ''' The checks run in a fixed order: the active flag first, then the existence of the work
    ''' order, then its status. A work order in any status other than NotStarted falls through with
    ''' no message and no form opened. The same pattern repeats in each handler below, and only the
    ''' category text, the edit method and the active flag differ.
    ''' </summary>
    Private Sub ClickAuthCodeComp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcAuthCode.GridHeaderClick
        If Not m_parentForm.dcAuthCode.IsActive Then
            DisplayMessage.ShowMessage("Authorization Codes are not active in this work center.", MsgBoxStyle.OkOnly, Nothing)
        ElseIf m_WorkOrder Is Nothing Then
            DisplayMessage.ShowMessage("You must create the work order before you can access any components.", MsgBoxStyle.OkOnly, Nothing)
        Else
            If m_WorkOrder.CurrentWOStatus = Common.Schema.WorkOrderMain.CurrentStatus.NotStarted Then
                ' The GUID and Deleted cells are both read before the deleted check, so each row
                ' in the grid must carry both columns even when the row is marked deleted.
                Dim componentGUID As Guid = CType(e.Row.Cells("GUID").Value, Guid)
                Dim deleted As Boolean = CType(e.Row.Cells("Deleted").Value, Boolean)
                If deleted = True Then
                    DisplayMessage.ShowMessage("Can't open a deleted record", MsgBoxStyle.OkOnly, Nothing)
                    Exit Sub
                End If

                Dim component As New Common.Schema.AuthorizationCode
                ' The search form is built only as the route to its edit method. It gets the
                ' category key "AuthCodes" and False, and editAuthCode returns the dialog it
                ' opened, or Nothing.
                Dim myFrmSearch As New frm_ComponentSearch(m_parentForm, "AuthCodes", False)
                Dim frm As Form = myFrmSearch.editAuthCode(componentGUID, m_WorkOrderGUID)

                ' An Authorization code may not have a dialog.
                If Not frm Is Nothing Then
                    ' Attaching ComponentClosed here makes the related records reload once the
                    ' user closes the authorization code editor. ComponentClosed detaches itself
                    ' afterwards.
                    AddHandler frm.FormClosed, AddressOf ComponentClosed
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' This handler follows the authorization code flow for general tasks. It is gated by
    ''' dcGeneral, passes the category "General" and opens the form through editGeneralTask.
    ''' </summary>
    Private Sub ClickGeneralTaskComp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcGeneralTask.GridHeaderClick
        If Not m_parentForm.dcGeneral.IsActive Then
            DisplayMessage.ShowMessage("General Tasks are not active in this work center.", MsgBoxStyle.OkOnly, Nothing)
        ElseIf m_WorkOrder Is Nothing Then
            DisplayMessage.ShowMessage("You must create the work order before you can access any components.", MsgBoxStyle.OkOnly, Nothing)
        Else
            If m_WorkOrder.CurrentWOStatus = Common.Schema.WorkOrderMain.CurrentStatus.NotStarted Then
                Dim componentGUID As Guid = CType(e.Row.Cells("GUID").Value, Guid)
                Dim deleted As Boolean = CType(e.Row.Cells("Deleted").Value, Boolean)
                If deleted = True Then
                    DisplayMessage.ShowMessage("Can't open a deleted record", MsgBoxStyle.OkOnly, Nothing)
                    Exit Sub
                End If
                Dim component As New Common.Schema.GeneralTaskMain
                Dim myFrmSearch As New frm_ComponentSearch(m_parentForm, "General", False)
                Dim frm As Form = myFrmSearch.editGeneralTask(componentGUID, m_WorkOrderGUID)

                ' Without this handler, closing the task editor would leave the work order grids
                ' showing stale data until the next reload.
                If Not frm Is Nothing Then
                    AddHandler frm.FormClosed, AddressOf ComponentClosed
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' This handler follows the same flow for land radios. It is gated by dcLandRadio and passes
    ''' the category "LandRadios" to the search form before calling editLandRadio.
    ''' </summary>
    Private Sub ClickLandRadioComp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcLandRadio.GridHeaderClick
        If Not m_parentForm.dcLandRadio.IsActive Then
            DisplayMessage.ShowMessage("Land Radios are not active in this work center.", MsgBoxStyle.OkOnly, Nothing)
        ElseIf m_WorkOrder Is Nothing Then
            DisplayMessage.ShowMessage("You must create the work order before you can access any components.", MsgBoxStyle.OkOnly, Nothing)
        Else
            If m_WorkOrder.CurrentWOStatus = Common.Schema.WorkOrderMain.CurrentStatus.NotStarted Then
                Dim componentGUID As Guid = CType(e.Row.Cells("GUID").Value, Guid)
                Dim deleted As Boolean = CType(e.Row.Cells("Deleted").Value, Boolean)
                If deleted = True Then
                    DisplayMessage.ShowMessage("Can't open a deleted record", MsgBoxStyle.OkOnly, Nothing)
                    Exit Sub
                End If

                Dim component As New Common.Schema.LandRadio
                Dim myFrmSearch As New frm_ComponentSearch(m_parentForm, "LandRadios", False)
                Dim frm As Form = myFrmSearch.editLandRadio(componentGUID, m_WorkOrderGUID)

                If Not frm Is Nothing Then
                    AddHandler frm.FormClosed, AddressOf ComponentClosed
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' This handler follows the same flow for AS5300 sets. It is gated by dcAS5300Set and uses the
    ''' category "AS5300Sets" with editAS5300Set.
    ''' </summary>
    Private Sub ClickAS5300SetComp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcAS5300Set.GridHeaderClick
        If Not m_parentForm.dcAS5300Set.IsActive Then
            DisplayMessage.ShowMessage("AS5300 Sets are not active in this work center.", MsgBoxStyle.OkOnly, Nothing)
        ElseIf m_WorkOrder Is Nothing Then
            DisplayMessage.ShowMessage("You must create the work order before you can access any components.", MsgBoxStyle.OkOnly, Nothing)
        Else
            If m_WorkOrder.CurrentWOStatus = Common.Schema.WorkOrderMain.CurrentStatus.NotStarted Then
                Dim componentGUID As Guid = CType(e.Row.Cells("GUID").Value, Guid)
                Dim deleted As Boolean = CType(e.Row.Cells("Deleted").Value, Boolean)
                If deleted = True Then
                    DisplayMessage.ShowMessage("Can't open a deleted record", MsgBoxStyle.OkOnly, Nothing)
                    Exit Sub
                End If

                Dim component As New Common.Schema.AS5300Phone
                Dim myFrmSearch As New frm_ComponentSearch(m_parentForm, "AS5300Sets", False)
                Dim frm As Form = myFrmSearch.editAS5300Set(componentGUID, m_WorkOrderGUID)

                If Not frm Is Nothing Then
                    AddHandler frm.FormClosed, AddressOf ComponentClosed
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' This handler follows the same flow for Cisco sets. It is gated by dcCiscoSet and uses the
    ''' category "CiscoSets" with editCiscoSet.
    ''' </summary>
    Private Sub ClickCiscoSetComp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcCiscoSet.GridHeaderClick
        If Not m_parentForm.dcCiscoSet.IsActive Then
            DisplayMessage.ShowMessage("Cisco sets are not active in this work center.", MsgBoxStyle.OkOnly, Nothing)
        ElseIf m_WorkOrder Is Nothing Then
            DisplayMessage.ShowMessage("You must create the work order before you can access any components.", MsgBoxStyle.OkOnly, Nothing)
        Else
            If m_WorkOrder.CurrentWOStatus = Common.Schema.WorkOrderMain.CurrentStatus.NotStarted Then
                Dim componentGUID As Guid = CType(e.Row.Cells("GUID").Value, Guid)
                Dim deleted As Boolean = CType(e.Row.Cells("Deleted").Value, Boolean)
                If deleted = True Then
                    DisplayMessage.ShowMessage("Can't open a deleted record", MsgBoxStyle.OkOnly, Nothing)
                    Exit Sub
                End If

                Dim component As New Common.Schema.CiscoPhone
                Dim myFrmSearch As New frm_ComponentSearch(m_parentForm, "CiscoSets", False)
                Dim frm As Form = myFrmSearch.editCiscoSet(componentGUID, m_WorkOrderGUID)

                If Not frm Is Nothing Then
                    AddHandler frm.FormClosed, AddressOf ComponentClosed
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' This handler follows the same flow for cell phones. Its category text is "Search Cell
    ''' Phones", not a bare key like the handlers above, and it is passed to frm_ComponentSearch as
    ''' it stands.
    ''' </summary>
    Private Sub ClickCellPhoneComp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcCellPhone.GridHeaderClick
        If Not m_parentForm.dcCellPhone.IsActive Then
            DisplayMessage.ShowMessage("Cell Phone is not active in this work center.", MsgBoxStyle.OkOnly, Nothing)
        ElseIf m_WorkOrder Is Nothing Then
            DisplayMessage.ShowMessage("You must create the work order before you can access any components.", MsgBoxStyle.OkOnly, Nothing)
        Else
            If m_WorkOrder.CurrentWOStatus = Common.Schema.WorkOrderMain.CurrentStatus.NotStarted Then
                Dim componentGUID As Guid = CType(e.Row.Cells("GUID").Value, Guid)
                Dim deleted As Boolean = CType(e.Row.Cells("Deleted").Value, Boolean)
                If deleted = True Then
                    DisplayMessage.ShowMessage("Can't open a deleted record", MsgBoxStyle.OkOnly, Nothing)
                    Exit Sub
                End If

                Dim myFrmSearch As New frm_ComponentSearch(m_parentForm, "Search Cell Phones", False)
                Dim frm As Form = myFrmSearch.editCellPhone(componentGUID, m_WorkOrderGUID)

                If Not frm Is Nothing Then
                    AddHandler frm.FormClosed, AddressOf ComponentClosed
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The circuit handler is the only one that also sends the work order number and the row's
    ''' circuit name to the edit method, so editCircuit receives four arguments.
    ''' </summary>
    Private Sub ClickCircuitComp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcCircuit.GridHeaderClick
        If Not m_parentForm.dcCircuit.IsActive Then
            DisplayMessage.ShowMessage("Circuit is not active in this work center.", MsgBoxStyle.OkOnly, Nothing)
        ElseIf m_WorkOrder Is Nothing Then
            DisplayMessage.ShowMessage("You must create the work order before you can access any components.", MsgBoxStyle.OkOnly, Nothing)
        Else
            If m_WorkOrder.CurrentWOStatus = Common.Schema.WorkOrderMain.CurrentStatus.NotStarted Then
                Dim componentGUID As Guid = CType(e.Row.Cells("GUID").Value, Guid)
                ' Circuit_Name is converted with ToString before the deleted check, so this column
                ' has to be present in the circuit grid for every row.
                Dim circuitName As String = e.Row.Cells("Circuit_Name").Value.ToString()
                Dim deleted As Boolean = CType(e.Row.Cells("Deleted").Value, Boolean)
                If deleted = True Then
                    DisplayMessage.ShowMessage("Can't open a deleted record", MsgBoxStyle.OkOnly, Nothing)
                    Exit Sub
                End If

                Dim myFrmSearch As New frm_ComponentSearch(m_parentForm, "Search Circuits", False)
                Dim frm As Form = myFrmSearch.editCircuit(componentGUID, m_WorkOrderGUID, m_WorkOrderNumber, circuitName)

                If Not frm Is Nothing Then
                    AddHandler frm.FormClosed, AddressOf ComponentClosed
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Set devices differ from the handlers above. EditSetDevice returns a FrmGenericEditMain, and
    ''' the close callback is wired through that form's WorkOrderInfo, not through its FormClosed
    ''' event.
    ''' </summary>
    Private Sub ClickSetDevComp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcSetDevice.GridHeaderClick
        If Not m_parentForm.dcSetDevice.IsActive Then
            DisplayMessage.ShowMessage("Set Device is not active in this work center.", MsgBoxStyle.OkOnly, Nothing)
        ElseIf m_WorkOrder Is Nothing Then
            DisplayMessage.ShowMessage("You must create the work order before you can access any components.", MsgBoxStyle.OkOnly, Nothing)
        Else
            If m_WorkOrder Is Nothing OrElse m_WorkOrder.CurrentWOStatus = Common.Schema.WorkOrderMain.CurrentStatus.NotStarted Then
                Dim componentGUID As Guid = CType(e.Row.Cells("GUID").Value, Guid)
                Dim deleted As Boolean = CType(e.Row.Cells("Deleted").Value, Boolean)
                Dim devNumber = ""
                ' The Number column is optional in this band. When it is absent, devNumber stays
                ' an empty string and that empty value is what EditSetDevice receives.
                If e.Row.Band.Columns.Exists("Number") Then
                    devNumber = e.Row.Cells("Number").Value.ToString
                End If
                If deleted = True Then
                    DisplayMessage.ShowMessage("Can't open a deleted record", MsgBoxStyle.OkOnly, Nothing)
                    Exit Sub
                End If

                Dim myFrmSearch As New frm_ComponentSearch(m_parentForm, "Search Devices", False)
                Dim frmDevice As FrmGenericEditMain = myFrmSearch.EditSetDevice(componentGUID, m_WorkOrderGUID, devNumber)

                ' The helper below decides whether a callback can be attached. A null form or a
                ' form without WorkOrderInfo leaves the set device editor with no reload on close.
                AddComponentClosedDelegateReference(frmDevice)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The helper exits quietly when there is no form or no WorkOrderInfo. It assigns the delegate
    ''' rather than adding to it, so any callback already stored in OnComponentClosed is replaced by
    ''' ComponentClosed.
    ''' </summary>
    Private Sub AddComponentClosedDelegateReference(frmDevice As FrmGenericEditMain)
        If frmDevice Is Nothing Then Exit Sub
        If frmDevice.WorkOrderInfo Is Nothing Then Exit Sub

        frmDevice.WorkOrderInfo.OnComponentClosed = AddressOf ComponentClosed
    End Sub

    ''' <summary>
    ''' ComponentClosed is the shared close callback for every component editor. The sender may not
    ''' be a Form, for example when it is called through OnComponentClosed, in which case TryCast
    ''' yields Nothing and the handler removal is skipped.
    ''' </summary>
    Private Sub ComponentClosed(ByVal sender As Object, ByVal e As EventArgs)
        Dim myForm As Form = TryCast(sender, Form)
        If Not myForm Is Nothing AndAlso Not myForm.IsDisposed Then
            ' Detaching keeps a closed form from holding a reference back to this detail form
            ' through the event.
            RemoveHandler myForm.FormClosed, AddressOf ComponentClosed
        End If
        ' The reload runs only while the parent form is still alive, so a component editor that
        ' outlives the work order window does not trigger a refresh against a disposed owner.
        If Not m_parentForm Is Nothing AndAlso Not m_parentForm.IsDisposed Then
            ReloadRelatedRecords()
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Hides all thirteen tabs, indices 0 through 12, of UltraTabControl1. The order of the calls
    ''' has no effect because each tab is set on its own.
    ''' </summary>
    Private Sub InitComponents()
        UltraTabControl1.Tabs.Item(0).Visible = False
        UltraTabControl1.Tabs.Item(1).Visible = False
        UltraTabControl1.Tabs.Item(10).Visible = False
        UltraTabControl1.Tabs.Item(11).Visible = False
        UltraTabControl1.Tabs.Item(12).Visible = False
        UltraTabControl1.Tabs.Item(2).Visible = False
        UltraTabControl1.Tabs.Item(3).Visible = False
        UltraTabControl1.Tabs.Item(4).Visible = False
        UltraTabControl1.Tabs.Item(5).Visible = False
        UltraTabControl1.Tabs.Item(6).Visible = False
        UltraTabControl1.Tabs.Item(7).Visible = False
        UltraTabControl1.Tabs.Item(8).Visible = False
        UltraTabControl1.Tabs.Item(9).Visible = False
    End Sub
    ''' <summary>
    ''' Resets all thirteen component flags on the parent form to inactive. ActivateComponent can
    ''' then turn them back on one name at a time, so after both calls only the named components
    ''' accept clicks in the handlers above.
    ''' </summary>
    Private Sub DeActivateComponents()
        m_parentForm.dcSubscriber.IsActive = False
        m_parentForm.dcCircuit.IsActive = False
        m_parentForm.dcAccount.IsActive = False
        m_parentForm.dcSetDevice.IsActive = False
        m_parentForm.dcCellPhone.IsActive = False
        m_parentForm.dcAuthCode.IsActive = False
        m_parentForm.dcGeneral.IsActive = False
        m_parentForm.dcLandRadio.IsActive = False
        m_parentForm.dcAS5300Set.IsActive = False
        m_parentForm.dcCiscoSet.IsActive = False
        m_parentForm.dcHardware.IsActive = False
        m_parentForm.dcStandardSetDevice.IsActive = False
        m_parentForm.dcBulkImportProject.IsActive = False
    End Sub

    ''' <summary>
    ''' Only a NotStarted work order can have components activated; in any other status the call
    ''' changes nothing and shows no message. m_WorkOrder is read without a null check, so it must
    ''' be set before this is called. Names with or without spaces and with a trailing "*" map to
    ''' the same flag; for example, both "Cisco Sets*" and "CiscoSet" set dcCiscoSet.
    ''' </summary>
    Public Sub ActivateComponent(ByVal componentName As String)
        If m_WorkOrder.CurrentWOStatus = Common.Schema.WorkOrderMain.CurrentStatus.NotStarted Then
            Select Case componentName
                ' Subscriber, Circuit, Account, General and Hardware accept only the bare name and
                ' the starred name, with no spaced variants.
                Case "Subscriber", "Subscriber*"
                    m_parentForm.dcSubscriber.IsActive = True
                Case "Circuit", "Circuit*"
                    m_parentForm.dcCircuit.IsActive = True
                Case "Account", "Account*"
                    m_parentForm.dcAccount.IsActive = True
                Case "Set Device", "SetDevice*", "Set Device*", "SetDevice"
                    m_parentForm.dcSetDevice.IsActive = True
                Case "Cell Phone", "CellPhone*", "Cell Phone*", "CellPhone"
                    m_parentForm.dcCellPhone.IsActive = True
                Case "Auth Code", "AuthCode*", "Auth Code*", "AuthCode"
                    m_parentForm.dcAuthCode.IsActive = True
                Case "General", "General*"
                    m_parentForm.dcGeneral.IsActive = True
                Case "LandRadio", "LandRadio*", "Land Radio", "Land Radio*"
                    m_parentForm.dcLandRadio.IsActive = True
                Case "AS5300Set", "AS5300Sets", "AS5300Set*", "AS5300 Set", "AS5300 Set*"
                    m_parentForm.dcAS5300Set.IsActive = True
                Case "CiscoSet", "CiscoSets", "Cisco Set", "Cisco Sets", "CiscoSet*", "CiscoSets*", "Cisco Set*", "Cisco Sets*"
                    m_parentForm.dcCiscoSet.IsActive = True
                Case "Hardware", "Hardware*"
                    m_parentForm.dcHardware.IsActive = True
                Case "StandardSetDevice", "StandardSetDevice*", "Standard Set Device", "Standard Set Device*"
                    m_parentForm.dcStandardSetDevice.IsActive = True
                Case "BulkImportProject", "BulkImportProject*", "Bulk Import Project", "Bulk Import Project*"
                    m_parentForm.dcBulkImportProject.IsActive = True
                ' An unmatched name such as "Subscribers" leaves every flag unchanged and shows a
                ' message that includes the name it received.
                Case Else
                    ' does not activate (keyed off the control name)
                    DisplayMessage.ShowMessage("Can not find component control " & componentName & vbNewLine, MsgBoxStyle.OkOnly, Nothing)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The function builds one export checklist entry. Its Selected value comes from the Boolean
    ''' setting stored under the caption's key; for example, the caption "Circuits" loads the
    ''' setting named "WorkOrderExport-Circuits".
    ''' </summary>
    Private Function GetExportSelection(ByVal caption As String, ByVal myBoolSetting As ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean)) As ChecklistViewModel
        Dim selection As New ChecklistViewModel
        selection.Caption = caption
        selection.Selected = myBoolSetting.LoadSetting(GetExportSelectionKey(caption))
        Return selection
    End Function

    ''' <summary>
    ''' The key is the fixed prefix plus the caption as given. Any code that saves the selection has
    ''' to build the key the same way, or the load here will not find the saved value.
    ''' </summary>
    Private Function GetExportSelectionKey(ByVal caption As String) As String
        Return "WorkOrderExport-" & caption
    End Function
End Class
