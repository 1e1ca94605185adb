' Builds the main edit window for an AS5300 phone record, with a ribbon of custom tools, a details
' form, and sub-forms for related orders, active calls and new work orders or trouble tickets.
' GetSettings lays out the ribbon groups as an argument to the base constructor, and
' ManageCustomActions sends each tool click, by its key, to a handler, passing unmatched keys to
' the base class. The details form from CreateDetailsForm is kept in m_frmAS5300Detail so the live
' and cached reload buttons can reach it. The related-orders and calls sub-forms are cached in
' fields and rebuilt only when the current record or extension changes.
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities

Partial Public Class FrmAS5300Main
    Inherits FrmGenericEditMain

#Region "Constructor and Member Variables - Main Format"

    ''' <summary>
    ''' Keys shared by GetSettings, which registers the tools, and ManageCustomActions, which
    ''' matches clicks against them, so one value drives both.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
        Public Const RelatedTandO As String = "RelatedTandO"
        Public Const ViewCalls As String = "ViewCalls"

        Public Const OpenNewWorkOrder As String = "OpenNewWorkOrder"
        Public Const OpenNewTroubleOrder As String = "OpenNewTroubleOrder"

        ''' <summary>
        ''' These two keys double as the button captions, which is why they contain spaces.
        ''' </summary>
        Public Const SwitchLoadLive As String = "Load Live Data"
        Public Const SwitchLoadCached As String = "Load Cached Data"
    End Class

    Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing)
        MyBase.New(p_callBack, New Common.Actions.AS5300Phone, GetSettings(displayOption), deleteFunction)
        InitializeComponent()

        ' CreateDetailsForm hands this value to the new details form.
        TdmToVoipDetails = Nothing

    End Sub

    ''' <summary>
    ''' Shared because it is evaluated as an argument to MyBase.New, before the instance exists.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim p As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("AS5300 Phone", displayOption)

        p.BeginNewGroup()
        p.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Set_Device_32, RibbonToolSize.Large, , "StaySelected", False)

        ' The literal key equals CustomKeys.RelatedTandO, so a click on the menu itself reaches
        ' ShowRelatedTandO, while its two items carry the new-order keys.
        Dim menuItem1 As PopupMenuTool = p.AddPopupMenuTool("RelatedTandO", "Orders and Troubles", My.Resources.Images.Order_32, RibbonToolSize.Large, , DropDownArrowStyle.SegmentedStateButton)
        p.AddToolToPopupMenu(menuItem1, CustomKeys.OpenNewWorkOrder, "Open New Work Order")
        p.AddToolToPopupMenu(menuItem1, CustomKeys.OpenNewTroubleOrder, "Open New Trouble Ticket")

        p.AddStateButtonTool(CustomKeys.ViewCalls, "Calls", My.Resources.Images.Active_Call_32, RibbonToolSize.Large, , "StaySelected", False)
        p.FinishNewGroup("Show", "Show")

        p.BeginNewGroup()
        p.AddButtonTool(CustomKeys.SwitchLoadLive, "Load Live Data", My.Resources.Images.Switch_32, RibbonToolSize.Large)
        p.AddButtonTool(CustomKeys.SwitchLoadCached, "Load Cached Data", My.Resources.Images.Record_History_32, RibbonToolSize.Large)

        p.FinishNewGroup("Set Data", "Set Data")

        AddFileAttachmentsGroup(p, New Common.Actions.AS5300Phone)

        Return p
    End Function

#End Region

#Region "Form Specific Management Functions"

    Private WithEvents m_ListRelatedOrders As frmListRelatedOrdersAndTroubles
    ''' <summary>
    ''' Record GUID the cached list was built for; Object.Equals treats two Nothing values as the
    ''' same record.
    ''' </summary>
    Private m_ListRelatedOrdersGuid As Object

    Protected Overrides Sub ManageCustomActions(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim tool As ToolBase = e.Tool
        Select Case tool.Key
            Case CustomKeys.ViewDetails
                ShowDetailsFromRibbon()
            Case CustomKeys.RelatedTandO

                ShowRelatedTandO()

            Case CustomKeys.ViewCalls
                ShowActiveCalls()
            Case CustomKeys.SwitchLoadLive
                ' The Boolean is False for the live button and True for the cached one.
                m_frmAS5300Detail.BeginReloadAPIExistingSet(False)
            Case CustomKeys.SwitchLoadCached
                m_frmAS5300Detail.BeginReloadAPIExistingSet(True)

            ' The trouble key passes True and the work order key passes False; the flag becomes
            ' isTrouble on the new order form.
            Case CustomKeys.OpenNewTroubleOrder
                OpenNewWorkOrder(True)

            Case CustomKeys.OpenNewWorkOrder
                OpenNewWorkOrder(False)

            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Typed reference to the same object CreateDetailsForm returns, kept so the reload buttons can
    ''' call BeginReloadAPIExistingSet.
    ''' </summary>
    Dim m_frmAS5300Detail As FrmAS5300Detail

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        m_frmAS5300Detail = New FrmAS5300Detail(TdmToVoipDetails)
        Return m_frmAS5300Detail
    End Function

    ''' <summary>
    ''' The list is reused while it belongs to the same record; another record disposes it and builds
    ''' a new one. If LoadData fails it is disposed and cleared, so the next click tries again.
    ''' </summary>
    Private Sub ShowRelatedTandO()
        If m_ListRelatedOrders IsNot Nothing AndAlso Not Object.Equals(m_ListRelatedOrdersGuid, m_frmDetails.GuidFieldValue) Then
            m_ListRelatedOrders.Dispose()
            m_ListRelatedOrders = Nothing
        End If

        If m_ListRelatedOrders Is Nothing Then
            m_ListRelatedOrdersGuid = m_frmDetails.GuidFieldValue
            m_ListRelatedOrders = New frmListRelatedOrdersAndTroubles(m_frmDetails.GuidFieldValue)
            m_ListRelatedOrders.MdiParent = Me
            If Not m_ListRelatedOrders.LoadData(m_frmDetails.GuidFieldValue) Then
                m_ListRelatedOrders.Dispose()
                m_ListRelatedOrders = Nothing
                Exit Sub
            End If
        End If

        ShowSubForm(m_ListRelatedOrders)
    End Sub

    Dim m_frmCalls As FrmActiveCallsSummaryTreeList
    Private Sub ShowActiveCalls()
        ' The schema field name is used as the column key into the details form, e.g. if the
        ' extension changes from "100" to "200", the cached calls list is disposed and rebuilt for
        ' "200".
        Dim const_extension As String = AS5300MenuList.Fields.extension.ToString

        Dim ext As String = m_frmDetails(const_extension).ToString
        Dim isReload As Boolean = False
        If m_frmCalls IsNot Nothing Then
            If m_frmCalls.Extension <> ext Then isReload = True
            If isReload Then
                m_frmCalls.Dispose()
                m_frmCalls = Nothing
            End If
        End If

        If m_frmCalls Is Nothing Then
            'This is the Active Call list
            m_frmCalls = New FrmActiveCallsSummaryTreeList
            m_frmCalls.Extension = ext
            m_frmCalls.FormDisplayOption = Me.FormDisplayOption
            m_frmCalls.MdiParent = Me
            If Not m_frmCalls.LoadList Then
                m_frmCalls.Dispose()
                m_frmCalls = Nothing
                ' Unlike a related-orders failure, a failed call list load also calls
                ' ShowDetailsAltFormFailed.
                Me.ShowDetailsAltFormFailed()
                Exit Sub
            End If

        End If

        ShowSubForm(m_frmCalls)
    End Sub

    Private Sub OpenNewWorkOrder(ByVal isTrouble As Boolean)
        ' The named request travels through WinController.TransferControl carrying the record
        ' GUID, and the result comes back in the same hash table under "DataSet"; only its first
        ' table is read.
        Dim p As New Unique.Utilities.ModelState("AS5300Phone.LIST.SelectOpenNewWorkOrder")

        p.HashTable("GUID") = m_detailRecordGUID
        WinController.TransferControl(p)

        Dim rs As DataSet = p.HashTable("DataSet")
        Dim dt As DataTable = rs.Tables(0)

        Dim buildFromOutside As FrmParent_WorkOrderMain.BuildWoFromOutside
        ' No rows means nothing to prefill, so the user may open a blank form, passing Nothing as
        ' buildFromOutside, or cancel. With isTrouble True, both title and message say "Trouble
        ' Ticket".
        If dt.Rows.Count < 1 Then
            Dim t As String

            If isTrouble Then
                t = "Trouble Ticket"
            Else
                t = "Work Order"
            End If

            Dim result As DialogResult = System.Windows.Forms.MessageBox.Show(String.Format("Data from this record is unable to be tranferred to a {0}. Would you still like to open a blank {1}?", t, t), String.Format("{0}", t), MessageBoxButtons.YesNo)
            If result = Windows.Forms.DialogResult.Yes Then
                buildFromOutside = Nothing
            Else
                Exit Sub
            End If

        Else
            ' Rows are wrapped as an AS5300 set component, and recGuid links the new order back to
            ' this record.
            buildFromOutside = New FrmParent_WorkOrderMain.BuildWoFromOutside(dt, Common.WorkOrders.woDataComponents.componentType.AS5300Set)
            buildFromOutside.recGuid = m_detailRecordGUID

        End If

        Dim newfrm As New FrmParent_WorkOrderMain(Nothing, isTrouble, buildFromOutside)
        newfrm.ShowForm()

    End Sub


#End Region

End Class
