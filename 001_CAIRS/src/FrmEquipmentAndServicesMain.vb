' Main editing window for a single equipment or service record; it hosts the base form's details
' form and an items list form that is created on demand. GetSettings builds a ribbon "Show" group
' whose two state buttons switch between those forms through ManageCustomActions. SaveAll first
' checks the chosen type GUID through a WinController model state, then saves the details and the
' items. For a new record whose type tracks quantity, it offers to open the items view. The menu
' item passed in decides whether the form acts as a service or an equipment form, which sets its
' icon and captions.
Imports CAIRS.ControlUtilities.UltraToolbar
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities
Imports Unique.Utilities.Menu

Public Class FrmEquipmentAndServicesMain
    Inherits FrmGenericEditMain

    Public Sub New(p_callBack As Callback, deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, e As NewCAIRSMenuFormEventArgs, selectedCostType As Guid)
        ' GetSettings is Shared because it runs as an argument to MyBase.New, where instance
        ' members may not be used.
        MyBase.New(p_callBack, New EquipmentServiceMain, GetSettings(e), deleteFunction)
        InitializeComponent()
        m_menuItem = e.MenuItem
        m_selectedCostType = selectedCostType
        If IsServiceType Then
            Icon = My.Resources.Images.Services
        End If
    End Sub

    Private Sub New()
        ' With no event args, GetSettings uses an empty tool name and the services images.
        MyBase.New(Nothing, New EquipmentServiceMain, GetSettings(Nothing), Nothing)
        InitializeComponent()
    End Sub

    Private Shared Function GetSettings(e As NewCAIRSMenuFormEventArgs) As ToolHelper

        ' Get Display Option from the menu item

        Dim name = If(e Is Nothing, String.Empty, e.MenuItem.Name)
        Dim newH As New ToolHelper(name, 0)
        Dim small As Bitmap, large As Bitmap

        ' The equipment images are used only when the args say ShowForEquipment; Nothing or any
        ' other option gives the services image for both buttons.
        If e IsNot Nothing AndAlso e.DisplayOptionForForm = FrmEquipmentAndServicesMenu.FormDisplayOption.ShowForEquipment Then
            small = My.Resources.Images.E_S_32
            large = My.Resources.Images.E_S_Configuration_32
        Else
            small = My.Resources.Images.Services_32
            large = My.Resources.Images.Services_32
        End If

        newH.BeginNewGroup()
        newH.AddStateButtonTool(CustomKeys.ViewDetails, "General", small, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        newH.AddStateButtonTool(CustomKeys.RelatedItems, "Items", large, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        AddHistoryStateButtonTool(newH)
        newH.FinishNewGroup("Show", "Show", False)
        ' ViewDetails is registered as the details tool, so the base form knows which state button
        ' stands for the General view.
        newH.ViewDetailsStateToolKey = CustomKeys.ViewDetails

        AddFileAttachmentsGroup(newH, New EquipmentServiceMain)
        Return newH
    End Function


    Private Shared ReadOnly Property ManageTypesCaption(p_menuItem As MenuItem) As String
        Get
            ' For example, a menu item set to ShowForEquipment gives "Manage equipment types".
            Return "Manage " & RecordTypeName(p_menuItem) & " types"
        End Get
    End Property

    Private ReadOnly Property RecordTypeName() As String
        Get
            Return RecordTypeName(m_menuItem)
        End Get
    End Property

    Private Shared ReadOnly Property RecordTypeName(p_menuItem As MenuItem) As String
        Get
            Return If(IsServiceType(p_menuItem), "service", "equipment")
        End Get
    End Property

    Private ReadOnly Property IsServiceType() As Boolean
        Get
            Return IsServiceType(m_menuItem)
        End Get
    End Property
    ''' <summary>
    ''' Returns True for a Nothing menu item and for every display option except ShowForEquipment,
    ''' matching the fallback in GetSettings.
    ''' </summary>
    Private Shared ReadOnly Property IsServiceType(p_menuItem As MenuItem) As Boolean
        Get
            If p_menuItem IsNot Nothing AndAlso
                p_menuItem.FormDisplayOption = FrmEquipmentAndServicesMenu.FormDisplayOption.ShowForEquipment Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property
    Friend Overrides Function SaveAll(closeAfterSave As Boolean) As Boolean

        ' Read before SaveDetails, so the prompt below depends on whether the record was new when
        ' the save began.
        Dim isNewRecord = m_frmDetails.IsNewRecord
        If m_frmDetails.HasChanges Then
            'Do Save ONLY if valid billable cost type assigned
            If IsValidBillableCostTypeGuid(m_frmDetails(Unique.CAIRS.Common.Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID.ToString, True, False)) Then
                If Not m_frmDetails.SaveDetails(True, True) Then Return False
            Else
                DisplayMessage.ShowMessage("A valid Equipment/Service type should be selected before saving.", MsgBoxStyle.OkOnly, Nothing)
                Return False
            End If
        End If

        ' The items form is saved even when the details had no changes.
        If Not SaveStandardDataForm(m_frmItems) Then Return False

        InitCallBack()

        If isNewRecord Then
            ' While ShowRelatedItems sets the flag, the prompt is skipped, because the items view
            ' is already being opened.
            If Not m_inShowRelatedItems Then
                '' Check If Inventory Policy is other than None Then only ask its items are associated.
                ''
                Dim inventoryPolicy = FrmEquipmentAndServiceItemsDetail.BillableCostInventoryPolicy(m_frmDetails.DataSetInModel)
                If inventoryPolicy <> Unique.CAIRS.Common.Schema.EquipmentServiceType.InventoryPolicy.Do_Not_Track_Quantity Then
                    Dim result = DisplayMessage.ShowMessage("For the selected inventory policy, at least 1 item must exist in order to assign this " &
                                                        "equipment or service.  Would you like to create an item now?",
                                                        MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Nothing)
                    ' Choosing Yes opens the items view, syncs the ribbon toggle and returns True
                    ' without closing, even when closeAfterSave was asked for; No falls through to
                    ' the close.
                    If result = MsgBoxResult.Yes Then
                        ShowRelatedItems()
                        ToolBar.UpdateToolCheckedValue(CustomKeys.RelatedItems)
                        Return True
                    End If
                End If
            End If
        End If

        If closeAfterSave Then Close()
        Return True

    End Function


    Protected Overrides Sub ListClearAttachedForms()
        ' Disposing and clearing the items form makes the next ShowRelatedItems build a new one
        ' against the current details DataSet.
        ObjectHelper.DisposeExistingObject(m_frmItems)
        m_frmItems = Nothing
    End Sub

    Private Function IsValidBillableCostTypeGuid(bCostTypeGUID As Object) As Boolean
        Dim key = GuidHelper.ObjectToGuid(bCostTypeGUID)
        ' An empty or unconvertible GUID fails at once, without a request.
        If key = Guid.Empty Then Return False

        Dim myState As New Unique.Utilities.ModelState("EquipmentServiceType.SELECT.IsValidBillableCostType")
        myState.HashTable("GUID") = key
        ' The model state is sent through WinController, and its "IsAssigned" entry gives the
        ' answer.
        WinController.TransferControl(myState)
        Return CBool(myState.HashTable("IsAssigned"))
    End Function

    ''' <summary>
    ''' These keys link the tools made in GetSettings to the cases in ManageCustomActions.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const RelatedItems As String = "RelatedItems"
        Public Const RelateSetType As String = "RelateSetType"
        Public Const RelateFeature As String = "RelateFeature"
    End Class

    Private m_menuItem As MenuItem
    Private m_frmItems As FrmEquipmentAndServiceItemsDetail
    Private m_selectedCostType As Guid
    Private m_inShowRelatedItems As Boolean

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmEquipmentAndServiceDetails(m_deleteFunction, m_menuItem)
    End Function

    Protected Overrides Sub ShowForm_SetOtherDefaultFieldValues()
        MyBase.ShowForm_SetOtherDefaultFieldValues()
        ' A type chosen before the form opened is copied into the new record; Guid.Empty leaves
        ' the default.
        If m_selectedCostType <> Guid.Empty Then
            m_frmDetails(Unique.CAIRS.Common.Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID.ToString, True, False) = m_selectedCostType
        End If
    End Sub

    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails
                ShowDetailsFromRibbon()
            Case CustomKeys.RelatedItems
                ShowRelatedItems()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Private Sub ShowRelatedItems()
        ' Finally clears the flag even if the verification throws, so SaveAll never keeps skipping
        ' its prompt.
        Try
            m_inShowRelatedItems = True
            If Not RecordExistsVerification() Then
                ShowDetailsAltFormFailed()
                Return
            End If
        Finally
            m_inShowRelatedItems = False
        End Try

        ' The items form is made once and reused until ListClearAttachedForms clears it; if
        ' LoadList fails for the parent GUID, it is disposed and the failure is shown instead.
        If m_frmItems Is Nothing Then
            m_frmItems = New FrmEquipmentAndServiceItemsDetail(m_frmDetails.DataSetInModel)
            m_frmItems.SkipReloadOnNew = True
            m_frmItems.FormDisplayOption = FormDisplayOption
            m_frmItems.MdiParent = Me
            If Not m_frmItems.LoadList(m_frmDetails.GuidFieldValue, True) Then
                m_frmItems.Dispose()
                m_frmItems = Nothing
                ShowDetailsAltFormFailed()
                Return
            End If
        End If
        ShowSubForm(m_frmItems)
    End Sub

End Class
