' Edit window for cell phone records, built on FrmGenericEditMain. GetSettings defines the ribbon
' buttons, and ManageCustomActions routes their keys to sub-forms. Each sub-form is created on
' first use, parented to this MDI window and shown through ShowSubForm. The calls and
' related-orders sub-forms remember the phone number or GUID they were loaded for and are rebuilt
' when the details form moves to another record. A telephone number given to ShowAddNewForm is
' held until the details form raises AfterDataLoadedAsync, then written into the new record once.
Imports System.Data
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.WorkOrders
Imports Unique.Framework.SystemSetting
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports System.Collections.Generic

Public Class FrmCellPhoneMain
    Inherits FrmGenericEditMain

    Private WithEvents m_ListRelatedOrders As frmListRelatedOrdersAndTroubles
    ''' <summary>
    ''' Record GUID the cached related-orders list was loaded for, compared against the details form
    ''' on each click.
    ''' </summary>
    Private m_ListRelatedOrdersGuid As Object

    ''' <summary>
    ''' One CellPhone action object is shared by every instance of this form. CurrentPhoneNumber
    ''' reads its DisplayList, which depends on GetCellPhoneActions having created it, as the
    ''' constructor does.
    ''' </summary>
    Private Shared m_actionCellPhone As CellPhone
    Private m_frmVendorCallCharges As FrmCellPhoneVendorCallCharge
    Private m_frmVendorCalls As FrmCellPhoneVendorCalls
    Private m_frmCalls As FrmActiveCallsSummaryTreeList
    Private m_newTelephoneNumber As String

    ''' <summary>
    ''' The number is stored before the base add-new flow starts, because FillForNewNumber applies
    ''' it only after the details form has finished loading its data.
    ''' </summary>
    Friend Overloads Sub ShowAddNewForm(ByVal telephoneNumber As String)
        m_newTelephoneNumber = telephoneNumber
        MyBase.ShowAddNewForm()
    End Sub

    Private Shared Function GetCellPhoneActions() As CellPhone
        If m_actionCellPhone Is Nothing Then
            m_actionCellPhone = New CellPhone()
        End If
        Return m_actionCellPhone
    End Function

    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing)
        ' GetCellPhoneActions and GetSettings are Shared because they are evaluated in the
        ' MyBase.New argument list, before this instance exists.
        MyBase.New(p_callBack, GetCellPhoneActions(), GetSettings(displayOption), deleteFunction)
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Tool keys used both by GetSettings, which registers the buttons, and by ManageCustomActions,
    ''' which dispatches on them. Renaming a key in only one place leaves its button without an
    ''' action.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails = "ViewDetails"
        Public Const ViewDetailsItem = "ViewDetails.ShowItem"
        Public Const ViewCalls = "ViewCalls"
        Public Const ViewCallCharges = "ViewCallCharges"
        Public Const OpenNewWorkOrder = "OpenNewWorkOrder"
        Public Const OpenNewTroubleOrder = "OpenNewTroubleOrder"
        Public Const ShowRelatedOrders = "ShowRelatedOrders"
    End Class

    Private Shared Function GetSettings(ByVal displayOption As Long) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim tempTool = New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Cell Phone", displayOption)

        tempTool.BeginNewGroup()

        tempTool.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.CellPhone_32,
                                    RibbonToolSize.Large, Nothing, "StaySelected", False)

        tempTool.AddStateButtonTool(CustomKeys.ViewCalls, "Calls", My.Resources.Images.Active_Call_32,
                                    RibbonToolSize.Large, Nothing, "StaySelected", False)

        ' The Imported Charges button exists only when the "Use Enhanced Customer Codes" standard
        ' is on. The same setting also picks the data source for the Calls view in
        ' ShowActiveCalls.
        If UsingEnhancedCustomerCodes Then
            tempTool.AddStateButtonTool(CustomKeys.ViewCallCharges, "Imported Charges", My.Resources.Images.billing_32,
                                   RibbonToolSize.Large, Nothing, "StaySelected", False)
        End If

        AddHistoryStateButtonTool(tempTool)

        ' Clicking the button part raises ShowRelatedOrders. The two menu items raise the keys
        ' that open a blank or prefilled work order or trouble ticket.
        Dim newPopup = tempTool.AddPopupMenuTool(CustomKeys.ShowRelatedOrders, "Orders And Troubles", My.Resources.Images.Order_32, RibbonToolSize.Large, Nothing, DropDownArrowStyle.SegmentedStateButton)
        tempTool.AddToolToPopupMenu(newPopup, CustomKeys.OpenNewWorkOrder, "Open New Work Order", Nothing, Nothing)
        tempTool.AddToolToPopupMenu(newPopup, CustomKeys.OpenNewTroubleOrder, "Open New Trouble Ticket", Nothing, Nothing)

        tempTool.FinishNewGroup("Show", "Show", False)

        AddFileAttachmentsGroup(tempTool, New CellPhone)

        ' Tells the base class which state button stands for the details view.
        tempTool.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        Return tempTool
    End Function

    Protected Overrides Sub ManageCustomActions(sender As Object, e As ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                Me.ShowDetailsFromRibbon()
            Case CustomKeys.ViewCalls
                Me.ShowActiveCalls()
            Case CustomKeys.ViewCallCharges
                Me.ShowActiveCallCharges()
            Case CustomKeys.ShowRelatedOrders
                Me.ShowRelatedTandO()
            Case CustomKeys.OpenNewWorkOrder
                OpenNewWorkOrder(False)
            Case CustomKeys.OpenNewTroubleOrder
                OpenNewWorkOrder(True)
            ' Any other key, including those of tools added by the base helpers in GetSettings,
            ' goes to the base implementation.
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' The list is created and loaded once per record, then shown again later without reloading. If loading
    ''' fails, the list is disposed and the field cleared, so the next click tries again.
    ''' </summary>
    Private Sub ShowRelatedTandO()
        ' Object.Equals tolerates a Nothing GUID on either side. A different current record
        ' therefore discards the cached list, and the list is then rebuilt for the new GUID.
        If Me.m_ListRelatedOrders IsNot Nothing AndAlso Not Object.Equals(Me.m_ListRelatedOrdersGuid, Me.m_frmDetails.GuidFieldValue) Then
            Me.m_ListRelatedOrders.Dispose()
            Me.m_ListRelatedOrders = Nothing
        End If
        If Me.m_ListRelatedOrders Is Nothing Then
            Me.m_ListRelatedOrdersGuid = Me.m_frmDetails.GuidFieldValue
            Me.m_ListRelatedOrders = New frmListRelatedOrdersAndTroubles(Me.m_frmDetails.GuidFieldValue)
            Me.m_ListRelatedOrders.MdiParent = Me
            If Not Me.m_ListRelatedOrders.LoadData(m_frmDetails.GuidFieldValue) Then
                Me.m_ListRelatedOrders.Dispose()
                Me.m_ListRelatedOrders = Nothing
                Exit Sub
            End If
        End If
        Me.ShowSubForm(Me.m_ListRelatedOrders)
    End Sub

    ''' <summary>
    ''' Looks the GUID up through CellPhone.LIST with a single equality search item. It reports True
    ''' when no table or no row comes back, meaning the record has not been saved yet.
    ''' </summary>
    Private Function IsNewCellPhone(ByVal p_cellGUID As Guid) As Boolean
        Dim callRecord As New ModelState("CellPhone.LIST")
        Dim cell As New CellPhoneMain()
        Dim fnGuid As String

        fnGuid = cell.Fn(CellPhoneMain.Fields.Guid, False)

        Dim test As New Group(SearchOperator.And)
        test.AddItemToSearch(New Item(fnGuid, "=", p_cellGUID, DbType.Guid, "", SimpleSqlFunctionType.None))

        callRecord.HashTable.Add("SearchController_SearchGroup", test)
        WinController.TransferControl(callRecord)

        Dim ds As DataSet = CType(callRecord.HashTable("DataSet"), DataSet)
        If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
            Return False
        Else
            Return True
        End If

    End Function

    Private Shared ReadOnly Property UsingEnhancedCustomerCodes() As Boolean
        Get
            Return LoadStandard.GetBoolean("Use Enhanced Customer Codes", False)
        End Get
    End Property

    ''' <summary>
    ''' The form is created only once but reloaded with the current phone number on every click, so
    ''' it always follows the record being shown.
    ''' </summary>
    Private Sub ShowActiveCallCharges()
        If m_frmVendorCallCharges Is Nothing Then
            m_frmVendorCallCharges = New FrmCellPhoneVendorCallCharge()
            m_frmVendorCallCharges.MdiParent = Me
        End If
        m_frmVendorCallCharges.LoadForm(CurrentPhoneNumber)

        ShowSubForm(m_frmVendorCallCharges)
    End Sub

    ''' <summary>
    ''' Asks the server for this record's data in work-order form. With no rows, the user may still
    ''' open a blank order; with rows, the data is wrapped as a Cell_Phone component and linked back
    ''' through recGuid.
    ''' </summary>
    Private Sub OpenNewWorkOrder(ByVal isTrouble As Boolean)

        Dim cairsActionWo As New ModelState("CellPhone.LIST.ListCellPhoneForWorkOrder")
        cairsActionWo.HashTable("GUID") = m_detailRecordGUID
        WinController.TransferControl(cairsActionWo)
        Dim ds As DataSet = CType(cairsActionWo.HashTable("DataSet"), DataSet)
        Dim dtSourceInfo As DataTable

        dtSourceInfo = ds.Tables(0)

        Dim woDataLine As FrmParent_WorkOrderMain.BuildWoFromOutside
        If dtSourceInfo.Rows.Count < 1 Then
            Dim tString As String
            If isTrouble Then
                tString = "Trouble Ticket"
            Else
                tString = "Work Order"
            End If
            ' For a trouble ticket, both placeholders and the caption read "Trouble Ticket".
            ' Answering No leaves without opening anything.
            If MessageBox.Show(String.Format(
                                   "Data from this record is unable to be tranferred to a {0}. Would you still like to open a blank {1}?",
                                   tString, tString), String.Format("{0}", tString), MessageBoxButtons.YesNo) =
               Windows.Forms.DialogResult.Yes Then
                woDataLine = Nothing
            Else
                Exit Sub
            End If
        Else
            woDataLine = New FrmParent_WorkOrderMain.BuildWoFromOutside(dtSourceInfo, woDataComponents.componentType.Cell_Phone)
            woDataLine.recGuid = m_detailRecordGUID
        End If

        Dim newWo As New FrmParent_WorkOrderMain(Nothing,
                                                 isTrouble, woDataLine)

        newWo.ShowForm(Guid.Empty)
    End Sub

    Private Sub ShowActiveCalls()
        If UsingEnhancedCustomerCodes Then
            ShowCallsFromVendorInvoice()
        Else
            ShowCallsFromCallRecord()
        End If
    End Sub

    ''' <summary>
    ''' Like ShowActiveCallCharges, the form is reused and reloaded each time with the current phone
    ''' number.
    ''' </summary>
    Private Sub ShowCallsFromVendorInvoice()
        If Me.m_frmVendorCalls Is Nothing Then
            Me.m_frmVendorCalls = New FrmCellPhoneVendorCalls()
            Me.m_frmVendorCalls.MdiParent = Me
        End If
        Me.m_frmVendorCalls.LoadForm(CurrentPhoneNumber)
        Me.ShowSubForm(Me.m_frmVendorCalls)
    End Sub

    ''' <summary>
    ''' The column name comes from the shared action's DisplayList, and the value is read from the
    ''' details form's current data.
    ''' </summary>
    Private ReadOnly Property CurrentPhoneNumber() As String
        Get
            Dim phoneNumberColumnName = m_actionCellPhone.DisplayList.FnTelephoneNumber(False)
            Return m_frmDetails(phoneNumberColumnName, True, False).ToString
        End Get
    End Property

    Private WithEvents m_frmCellPhoneDetail As FrmCellPhoneDetail
    ''' <summary>
    ''' The typed reference is kept in the WithEvents field so the AfterDataLoadedAsync handler
    ''' below is wired to the details form that was actually created.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        m_frmCellPhoneDetail = New FrmCellPhoneDetail(WorkOrderInfo)
        Return m_frmCellPhoneDetail
    End Function

    Private Sub m_frmCellPhoneDetail_AfterDataLoadedAsync(sender As Object, e As AfterDataLoadedAsyncEventArgs) Handles m_frmCellPhoneDetail.AfterDataLoadedAsync
        FillForNewNumber()
    End Sub

    Private Sub FillForNewNumber()
        ' A Nothing, empty or all-blank number means the form was opened without one, so the
        ' loaded record is left untouched.
        If String.IsNullOrEmpty(m_newTelephoneNumber) OrElse String.IsNullOrEmpty(m_newTelephoneNumber.Trim()) Then
            Return
        End If
        m_frmCellPhoneDetail(CellPhoneMain.Fields.TELEPHONE_NUMBER.ToString, True, False) = m_newTelephoneNumber
        ' ManageDirectoryNumberUpdated is called after the number is written so the details form
        ' reacts as it would to the field being changed.
        m_frmCellPhoneDetail.ManageDirectoryNumberUpdated()
        ' Clearing the number keeps later data loads on this window from writing it into other
        ' records.
        m_newTelephoneNumber = String.Empty
    End Sub

    Private Sub ShowCallsFromCallRecord()

        ' Unsaved records have no call history, so the user is told so instead of being shown an
        ' empty list.
        If IsNewCellPhone(DetailRecordGUID) Then
            DisplayMessage.ShowMessage("No existing calls, this is a new cell phone.", MsgBoxStyle.OkOnly, Nothing)
            Exit Sub
        End If

        Dim phoneNumber As String = CurrentPhoneNumber
        Dim newNumber As Boolean = False

        'Determine if the phone number changed.
        If m_frmCalls IsNot Nothing Then
            ' Extension holds the number the list was built for. For example, a list loaded for
            ' "1001" is disposed when the current record shows "1002", and a new list is built
            ' below.
            If (Not m_frmCalls.Extension = phoneNumber) Then newNumber = True

            If newNumber = True Then
                m_frmCalls.Dispose()
                m_frmCalls = Nothing
            End If
        End If

        If m_frmCalls Is Nothing Then

            m_frmCalls = New FrmActiveCallsSummaryTreeList

            m_frmCalls.Extension = phoneNumber
            m_frmCalls.FormDisplayOption = FormDisplayOption
            m_frmCalls.MdiParent = Me

            ' On a failed load the half-built form is disposed and the field cleared, so the next
            ' click starts fresh, and ShowDetailsAltFormFailed takes over the display.
            If Not m_frmCalls.LoadList Then
                'this should not occur based on the fact that the button click would not occur if the data was not there.
                m_frmCalls.Dispose()
                m_frmCalls = Nothing
                ShowDetailsAltFormFailed()
                Exit Sub
            End If
        End If

        Me.ShowSubForm(m_frmCalls)

    End Sub

    ''' <summary>
    ''' The site and organization GUIDs come from the details form's current values, converted by
    ''' GuidHelper.ObjectToGuid.
    ''' </summary>
    Friend Overrides ReadOnly Property SiteGuidSelected() As Guid
        Get
            Dim FnColumnName As String = CellPhoneMain.Fields.SiteGUID.ToString
            Return GuidHelper.ObjectToGuid(m_frmDetails(FnColumnName, True, False))
        End Get
    End Property

    Friend Overrides ReadOnly Property OrganizationGuidSelected() As Guid
        Get
            Dim FNColumnName As String = CellPhoneMain.Fields.OrganizationGUID.ToString
            Return GuidHelper.ObjectToGuid(m_frmDetails(FNColumnName, True, False))
        End Get
    End Property

End Class
